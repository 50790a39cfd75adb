''' <summary>
''' Audio is a settings form that reads audio values from a connected device, shows them in
''' checkboxes and track bars, and writes back only the values the user changed. On load, Audio_Load
''' sends one query per setting, parses each reply into the matching control and into
''' CurrentAudioSettings. When the user clicks Set, GetAudioCommandListForSet compares the controls
''' with CurrentAudioSettings, builds a command for each difference and updates that cache as it
''' goes. btnSet_Click then sends those commands in order and re-queries the device through
''' RefreshDetails, or restores the cached values if sending throws.
''' </summary>
Public Class Audio

    ''' <summary>
    ''' Last known device state, used as the baseline that decides which commands Set must send;
    ''' Audio_Load fills it and GetAudioCommandListForSet advances it.
    ''' </summary>
    Private CurrentAudioSettings As AudioDetails = New AudioDetails

    ''' <summary>
    ''' Sends every changed setting to the device one command at a time, then reloads the form from
    ''' the device so the controls show what the device actually accepted.
    ''' </summary>
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click

        Dim settersDetails As String()
        Dim settersReplay As String()
        Dim tempSetter As String
        Dim i As Integer = 0

        ' GetAudioCommandListForSet overwrites fields of CurrentAudioSettings while building the
        ' list, so this copy is what lets the Catch put the baseline back when sending fails.
        Dim previousSettings As AudioDetails = CurrentAudioSettings.CopyMe()

        settersDetails = GetAudioCommandListForSet()
        ' One reply slot per possible command, sized from the eight-slot command array.
        ReDim settersReplay(settersDetails.Length() - 1)

        Dim dataRx() As Byte
        ' Starts as an empty byte array so a reply decodes to an empty string if the call does not
        ' fill it.
        ReDim dataRx(-1)
        Dim byteCountRx As Integer = 0
        Dim dataTx As Byte()

        Try
            ' The command array is filled from index 0 with no gaps, so the first empty slot marks
            ' the end of the changed commands; with no changes the loop body never runs.
            While settersDetails.Length <> i AndAlso settersDetails(i) <> Nothing

                tempSetter = settersDetails(i)
                dataTx = System.Text.Encoding.ASCII.GetBytes(tempSetter)
                byteCountRx = CommSocket.GetInstance().CommunicateWithConnectedDevice(dataTx, dataRx)
                settersReplay(i) = System.Text.Encoding.ASCII.GetString(dataRx)
                i = i + 1

            End While

            ' Re-reading the device also resynchronises CurrentAudioSettings with the device's
            ' real values rather than the requested ones.
            RefreshDetails()
            MsgBox("Audio settings successfully changed.")

        Catch
            ' Any exception from encoding or communication lands here, including one after some
            ' commands were already sent.
            CurrentAudioSettings = previousSettings
            MsgBox("Can't change the audio settings,please check your device connections.")

        End Try

    End Sub

    ''' <summary>
    ''' Builds the ordered list of device commands for settings whose control value differs from
    ''' CurrentAudioSettings: Mix, Loudness, level, Balance, Bass, Midrange, Treble, then Mute. Each
    ''' command ends in a carriage return. Unused trailing slots stay Nothing, which btnSet_Click
    ''' treats as the end of the list.
    ''' </summary>
    Private Function GetAudioCommandListForSet() As String()

        '******setters variables*******

        Dim setNumOfCommands As Boolean = False
        Dim hasLoudnessChanged As Boolean = False
        Dim hasAudioLvlChanged As Boolean = False
        Dim hasBalanceChanged As Boolean = False
        Dim hasBassChanged As Boolean = False
        Dim hasMidChanged As Boolean = False
        Dim hasTreebleChanged As Boolean = False

        Dim setMix As String
        Dim setLoudNess As String
        Dim setAudioLvl As String
        Dim setBalance As String
        Dim setBass As String
        Dim setMid As String
        Dim setTreble As String
        Dim setMute As String

        ' variables for detect which commands have been changed.

        Dim listOfCommands As String()
        Dim currentCommand As Integer
        Dim currentAudioDetails As AudioDetails

        ' The controls are read once here, so every comparison below uses the same snapshot.
        currentAudioDetails = GetNewAudioDetails()

        ' Every command string is built up front, even ones that are not sent, so each branch
        ' below only has to place it in the list.
        setMix = "#Mix" + " " + currentAudioDetails.Mix.ToString + vbCr
        setLoudNess = "#Loudness" + " 0," + currentAudioDetails.LoudNess.ToString + vbCr
        setAudioLvl = "#aud-lvl 0,0," + currentAudioDetails.AudioLvl.ToString + vbCr
        setBalance = "#Balance" + " " + currentAudioDetails.Balance.ToString + vbCr
        setBass = "#Bass 0," + currentAudioDetails.Bass.ToString + vbCr
        setMid = "#Midrange 0," + currentAudioDetails.Mid.ToString + vbCr
        setTreble = "#Treble 0," + currentAudioDetails.Treble.ToString + vbCr
        setMute = "#Mute" + " " + currentAudioDetails.Mute.ToString + vbCr

        ' Eight slots, indices 0 to 7, one for each setting that can change.
        ReDim listOfCommands(7)

        currentCommand = 0

        ' Each branch that fires appends at currentCommand and advances it, so the list is packed
        ' from the front in this fixed order.
        If Not CurrentAudioSettings.Mix.Equals(currentAudioDetails.Mix) Then

            setNumOfCommands = True
            listOfCommands(currentCommand) = setMix
            CurrentAudioSettings.Mix = currentAudioDetails.Mix
            currentCommand = currentCommand + 1

        End If

        If Not CurrentAudioSettings.LoudNess.Equals(currentAudioDetails.LoudNess) Then

            hasLoudnessChanged = True
            listOfCommands(currentCommand) = setLoudNess
            CurrentAudioSettings.LoudNess = currentAudioDetails.LoudNess
            currentCommand = currentCommand + 1

        End If

        If Not CurrentAudioSettings.AudioLvl.Equals(currentAudioDetails.AudioLvl) Then

            hasAudioLvlChanged = True
            listOfCommands(currentCommand) = setAudioLvl
            CurrentAudioSettings.AudioLvl = currentAudioDetails.AudioLvl
            currentCommand = currentCommand + 1

        End If

        If Not CurrentAudioSettings.Balance.Equals(currentAudioDetails.Balance) Then

            hasBalanceChanged = True
            listOfCommands(currentCommand) = setBalance
            CurrentAudioSettings.Balance = currentAudioDetails.Balance
            currentCommand = currentCommand + 1

        End If

        If Not CurrentAudioSettings.Bass.Equals(currentAudioDetails.Bass) Then

            hasBassChanged = True
            listOfCommands(currentCommand) = setBass
            currentCommand = currentCommand + 1

        End If

        If Not CurrentAudioSettings.Mid.Equals(currentAudioDetails.Mid) Then

            hasMidChanged = True
            listOfCommands(currentCommand) = setMid
            CurrentAudioSettings.Mid = currentAudioDetails.Mid
            currentCommand = currentCommand + 1

        End If

        If Not CurrentAudioSettings.Treble.Equals(currentAudioDetails.Treble) Then

            hasTreebleChanged = True
            listOfCommands(currentCommand) = setTreble
            CurrentAudioSettings.Treble = currentAudioDetails.Treble
            currentCommand = currentCommand + 1

        End If

        ' Mute is the last possible entry, so at most it lands in slot 7 and needs no further
        ' index increment.
        If Not CurrentAudioSettings.Mute.Equals(currentAudioDetails.Mute) Then

            listOfCommands(currentCommand) = setMute
            CurrentAudioSettings.Mute = currentAudioDetails.Mute

        End If

        ' Example: only the volume moved to -20 and treble to 5, giving slot 0 "#aud-lvl 0,0,-20",
        ' slot 1 "#Treble 0,5", each ending in vbCr, and the remaining six slots Nothing.
        Return listOfCommands

    End Function

    ''' <summary>
    ''' Reads the current state of all controls into a new AudioDetails for comparison against the
    ''' cached device state.
    ''' </summary>
    Private Function GetNewAudioDetails() As AudioDetails

        Dim newAudioDetails As New AudioDetails

        ' Boolean.GetHashCode returns 1 for True and 0 for False, so the checkboxes become the 1/0
        ' values the #Mix and #Mute commands carry.
        newAudioDetails.Mix = chbxMix.Checked.GetHashCode
        newAudioDetails.Mute = chbxMute.Checked.GetHashCode
        ' Loudness has only two states here: -15 when checked, 0 when not, matching the values
        ' Audio_Load recognises.
        If chbxLoudness.Checked Then
            newAudioDetails.LoudNess = -15
        Else
            newAudioDetails.LoudNess = 0
        End If
        newAudioDetails.AudioLvl = trbVolume.Value
        newAudioDetails.Balance = trbBalance.Value
        newAudioDetails.Bass = trbBass.Value
        newAudioDetails.Mid = trbMiddel.Value
        newAudioDetails.Treble = trbTrebel.Value

        Return newAudioDetails

    End Function

    ''' <summary>
    ''' Queries each audio setting in turn and copies each parsed value into its control and into
    ''' CurrentAudioSettings. RefreshDetails also calls it after a successful Set, with Nothing
    ''' arguments.
    ''' </summary>
    Private Sub Audio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim CurrentMix As Integer

        Dim AudioCommand As String = "#Mix?" + vbCr
        Dim AudioCommand2 As String = "#Loudness? 0" + vbCr
        Dim AudioCommand3 As String = "#aud-lvl? 0,0" + vbCr
        Dim AudioCommand5 As String = "#Balance?" + vbCr
        Dim AudioCommand6 As String = "#Bass? 0" + vbCr
        Dim AudioCommand7 As String = "#Midrange? 0" + vbCr
        Dim AudioCommand8 As String = "#Treble? 0" + vbCr
        Dim AudioCommand9 As String = "#Mute?" + vbCr

        Dim CurrentLoudness As Integer
        Dim CurrentAudioLvl As Integer
        Dim CurrentBalance As Integer
        Dim CurrentBass As Integer
        Dim CurrentMid As Integer
        Dim CurrentTreble As Integer
        Dim CurrentMute As Integer
        ' The order of queries matters for the mute checkbox: the level reply sets it from the -80
        ' rule, then the later #Mute reply overrides it.
        Dim listOfCommands As String() = New String() {AudioCommand, AudioCommand2, AudioCommand3, AudioCommand5, _
                                                       AudioCommand6, AudioCommand7, AudioCommand8, AudioCommand9}
        Dim listOfReplays As String()

        ReDim listOfReplays(listOfCommands.Length() - 1)

        Dim dataRx() As Byte
        ReDim dataRx(-1)
        Dim byteCountRx As Integer = 0
        Dim dataTx As Byte()

        For index As Integer = 0 To listOfCommands.Length() - 1

            ' Each query has its own Try with an empty Catch, so a failed send or unparsable reply
            ' leaves that one control unchanged and the loop goes on to the next setting.
            Try

                dataTx = System.Text.Encoding.ASCII.GetBytes(listOfCommands(index))
                byteCountRx = CommSocket.GetInstance().CommunicateWithConnectedDevice(dataTx, dataRx)
                listOfReplays(index) = System.Text.Encoding.ASCII.GetString(dataRx)

                ' The command text itself picks the parser, since each setting's reply has a
                ' different layout.
                Select Case listOfCommands(index)

                    Case AudioCommand
                        ' The value is the second space-separated token of the reply; a reply with
                        ' no space throws and is swallowed below.
                        Dim splStr() As String = listOfReplays(index).Split(" ")
                        CurrentMix = Integer.Parse(splStr(1))
                        If CurrentMix = 1 Then
                            chbxMix.Checked = True
                        Else
                            chbxMix.Checked = False
                        End If
                        CurrentAudioSettings.Mix = CurrentMix

                    Case AudioCommand2
                        ' The value is taken after the first comma. A value other than -15 or 0
                        ' leaves the checkbox as it was but is still stored in the cache.
                        Dim splStr() As String = listOfReplays(index).Split(",")
                        CurrentLoudness = Integer.Parse(splStr(1))

                        If CurrentLoudness = -15 Then
                            chbxLoudness.Checked = True

                        ElseIf CurrentLoudness = 0 Then

                            chbxLoudness.Checked = False
                        End If

                        CurrentAudioSettings.LoudNess = CurrentLoudness

                    Case AudioCommand3
                        ' The level reply carries two leading fields, so the value is the third
                        ' comma-separated token.
                        Dim splStr() As String = listOfReplays(index).Split(",")
                        CurrentAudioLvl = Integer.Parse(splStr(2))

                        ' A level of -80 is shown as muted. trbVolume_Scroll uses the same
                        ' threshold to clear the box.
                        If CurrentAudioLvl = -80 Then
                            chbxMute.Checked = True
                        Else
                            chbxMute.Checked = False
                        End If

                        ' Assigning a Value outside the track bar's Minimum and Maximum throws,
                        ' which skips the label and cache updates for this setting.
                        trbVolume.Value = CurrentAudioLvl
                        lblVolume.Text = CurrentAudioLvl.ToString()

                        CurrentAudioSettings.AudioLvl = CurrentAudioLvl

                    Case AudioCommand5
                        ' Takes the second space-separated token, then keeps only its part before
                        ' any further space.
                        Dim splStr() As String = listOfReplays(index).Split(" ")
                        Dim splStr1() As String = splStr(1).Split(" ")
                        CurrentBalance = Integer.Parse(splStr1(0))

                        trbBalance.Value = CurrentBalance
                        lblBalance.Text = CurrentBalance.ToString()
                        CurrentAudioSettings.Balance = CurrentBalance

                    Case AudioCommand6
                        Dim splStr() As String = listOfReplays(index).Split(",")
                        CurrentBass = Integer.Parse(splStr(1))

                        trbBass.Value = CurrentBass
                        lblBass.Text = CurrentBass.ToString
                        CurrentAudioSettings.Bass = CurrentBass

                    Case AudioCommand7
                        Dim splStr() As String = listOfReplays(index).Split(",")
                        CurrentMid = Integer.Parse(splStr(1))

                        trbMiddel.Value = CurrentMid
                        lblMiddel.Text = CurrentMid.ToString
                        CurrentAudioSettings.Mid = CurrentMid

                    Case AudioCommand8
                        Dim splStr() As String = listOfReplays(index).Split(",")
                        CurrentTreble = Integer.Parse(splStr(1))

                        trbTrebel.Value = CurrentTreble
                        lblTrebel.Text = CurrentTreble.ToString
                        CurrentAudioSettings.Treble = CurrentTreble

                    Case AudioCommand9
                        Dim splStr() As String = listOfReplays(index).Split(" ")
                        ' The mute reply carries its value as the second space-separated token; 1
                        ' checks the box, anything else clears it.
                        CurrentMute = Integer.Parse(splStr(1))
                        If CurrentMute = 1 Then
                            chbxMute.Checked = True
                        Else
                            chbxMute.Checked = False
                        End If
                        CurrentAudioSettings.Mute = CurrentMute

                End Select

            Catch
            End Try

        Next

    End Sub

    ''' <summary>
    ''' Re-runs the load routine to pull fresh values from the device into the controls and the
    ''' cache.
    ''' </summary>
    Private Sub RefreshDetails()
        Audio_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Keeps the label in step with the slider and clears Mute once the volume rises above the -80
    ''' mute level. Nothing is sent until Set is clicked.
    ''' </summary>
    Private Sub trbVolume_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbVolume.Scroll
        lblVolume.Text = trbVolume.Value.ToString()
        If trbVolume.Value > -80 Then
            chbxMute.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without sending anything. Values already held in CurrentAudioSettings stay
    ''' as they are.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub trbBalance_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbBalance.Scroll
        lblBalance.Text = trbBalance.Value.ToString()
    End Sub

    Private Sub trbBass_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbBass.Scroll
        lblBass.Text = trbBass.Value.ToString()
    End Sub

    Private Sub trbMiddel_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbMiddel.Scroll
        lblMiddel.Text = trbMiddel.Value.ToString()
    End Sub

    Private Sub trbTrebel_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbTrebel.Scroll
        lblTrebel.Text = trbTrebel.Value.ToString()
    End Sub

    Private Sub chbxLoudness_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbxLoudness.CheckedChanged
        '"#Loudness 0,0" to turn off Loudness function[-15db only]
        '"#Loudness 0,-15" to turn on Loudness function[-15db only]
    End Sub

    Private Sub chbxMix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbxMix.CheckedChanged
        '"#Mix 0" / "#Mix 1"
    End Sub

    ''' <summary>
    ''' Changing this box sends nothing by itself; the new value reaches the device only through the
    ''' #Mute command built on Set.
    ''' </summary>
    Private Sub chbxMute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbxMute.CheckedChanged
    End Sub

End Class
