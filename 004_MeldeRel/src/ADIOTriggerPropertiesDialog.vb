''' <summary>
''' Lets the user pick an input ADIO port from a master controller and its control modules, choose a
''' trigger mode that suits whether the port is digital or analog, and enter level or timer values.
''' The caller presets the public fields. The Load handler and the port and mode selection handlers
''' use those fields to choose the first selections and fill the inputs, and they write the user's
''' choices back into the same fields. Selecting a port refills the mode list and clamps the stored
''' levels to that port's thresholds. Selecting a mode shows only the inputs that mode uses. OK
''' checks both levels against the port's thresholds before closing with DialogResult.OK, so on that
''' result the level fields hold the accepted values.
''' </summary>
Public Class ADIOTriggerPropertiesDialog
    Inherits KMain.KDialog

    'Public fields
    Public mastercontroller As MasterController = Nothing
    ''' <summary>
    ''' Port to preselect, matched by PortAddress rather than by reference; it is replaced by
    ''' whichever port is selected in the list.
    ''' </summary>
    Public adioport As AdioPort = Nothing
    ''' <summary>
    ''' Unknown makes the first offered mode the selection; any other value is selected only if the
    ''' chosen port offers that mode.
    ''' </summary>
    Public adiomode As ADIOMode = ADIOMode.Unknown
    ''' <summary>
    ''' Default levels; a value outside the port's thresholds is reset on port selection, so
    ''' thresholds 0 to 100 turn -10 into 0 and 1000 into 100.
    ''' </summary>
    Public minvalue As Decimal = -10
    Public maxvalue As Decimal = 1000
    ''' <summary>
    ''' Timer duration, written as soon as the numeric boxes change rather than on OK.
    ''' </summary>
    Public minutes As Integer = 5
    Public seconds As Integer = 5

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        'Handle Enter key
        If keyData = Keys.Enter Then
            ' Enter is consumed even while OK is disabled, and OK stays disabled until a mode is
            ' selected.
            If OK_Button.ButtonEnabled Then Call OK_Button_Click(Nothing, Nothing)
            Return True
        End If

        'Handle Escape key
        If keyData = Keys.Escape Then
            Call Cancel_Button_Click(Nothing, Nothing)
            Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    ''' <summary>
    ''' Both text boxes are parsed whatever the mode, so a hidden box still needs a valid number;
    ''' the port handler fills both.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        'Validate inputs
        Try
            'Set high value
            maxvalue = Decimal.Parse(Me.txtMax.Text)

            ' The upper level may lie anywhere within the port's own thresholds, inclusive at both
            ' ends.
            If maxvalue < adioport.Properties.LowerThreshold Then
                KMain.MessageDialog.ShowDialog(Me, "Value cannot be less than lower threshold: " & adioport.Properties.LowerThreshold.ToString, False)
                txtMax.Clear()
                Exit Sub
            End If

            If maxvalue > adioport.Properties.UpperThreshold Then
                KMain.MessageDialog.ShowDialog(Me, "Value cannot exceed upper threshold: " & adioport.Properties.UpperThreshold.ToString, False)
                txtMax.Clear()
                Exit Sub
            End If
        Catch
            ' A parse failure clears the box and leaves the dialog open without a message.
            txtMax.Clear()
            Exit Sub
        End Try

        'Set low value
        Try
            minvalue = Decimal.Parse(Me.txtMin.Text)

            If minvalue > adioport.Properties.UpperThreshold Then
                KMain.MessageDialog.ShowDialog(Me, "Value cannot exceed upper threshold: " & adioport.Properties.UpperThreshold.ToString, False)
                txtMin.Clear()
                Exit Sub
            End If

            If minvalue < adioport.Properties.LowerThreshold Then
                KMain.MessageDialog.ShowDialog(Me, "Value cannot be less than lower threshold: " & adioport.Properties.LowerThreshold.ToString, False)
                txtMin.Clear()
                Exit Sub
            End If

            ' The order check applies only to Between_Levels: min 50 with max 20 is rejected there
            ' but accepted in Lower_Than.
            If adiomode = ADIOMode.Between_Levels AndAlso minvalue > maxvalue Then
                KMain.MessageDialog.ShowDialog(Me, "Lower value cannot exceed upper value: " & maxvalue.ToString, False)
                txtMin.Clear()
                Exit Sub
            End If
        Catch
            txtMin.Clear()
            Exit Sub
        End Try

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ADIOTriggerPropertiesDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Return if no master controller is set
        If mastercontroller Is Nothing Then Exit Sub

        'Populate ADIO port combobox
        cmbxADIOPort.Items.Clear()
        ' Only input ADIO ports are listed, the controller's own first and then each control
        ' module's; setting SelectedItem raises the port handler, and the last port whose address
        ' matches stays selected.
        For Each gport As GeneralPort In mastercontroller.Ports
            If TypeOf (gport) Is AdioPort Then
                Dim aport As AdioPort = gport
                If aport.Properties.IsInput Then
                    cmbxADIOPort.Items.Add(gport)
                    If Not adioport Is Nothing AndAlso adioport.PortAddress.Equals(gport.PortAddress) Then
                        cmbxADIOPort.SelectedItem = gport
                    End If
                End If
            End If
        Next
        For Each cmodule As ControlModule In mastercontroller.ControlModules
            For Each gport As GeneralPort In cmodule.Ports
                If TypeOf (gport) Is AdioPort Then
                    Dim aport As AdioPort = gport
                    If aport.Properties.IsInput Then
                        cmbxADIOPort.Items.Add(gport)
                        If Not adioport Is Nothing AndAlso adioport.PortAddress.Equals(gport.PortAddress) Then
                            cmbxADIOPort.SelectedItem = gport
                        End If
                    End If
                End If
            Next
        Next

        ' With no matching port, the first listed port becomes the selection.
        If cmbxADIOPort.SelectedIndex < 0 Then cmbxADIOPort.SelectedIndex = 0

    End Sub

    Private Sub cmbxADIOPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxADIOPort.SelectedIndexChanged

        adioport = cmbxADIOPort.SelectedItem

        'Fill ComboBox
        cmbxADIOMode.Items.Clear()
        ' Analog ports offer level modes and digital ports offer edge and duration modes, so
        ' switching port type changes which stored mode can be found.
        If Not adioport.Properties.Isdigital Then
            cmbxADIOMode.Items.Add(New ADIOModeOption(ADIOMode.Lower_Than))
            cmbxADIOMode.Items.Add(New ADIOModeOption(ADIOMode.Higher_Than))
            cmbxADIOMode.Items.Add(New ADIOModeOption(ADIOMode.Between_Levels))
        Else
            cmbxADIOMode.Items.Add(New ADIOModeOption(ADIOMode.High_To_Low))
            cmbxADIOMode.Items.Add(New ADIOModeOption(ADIOMode.Low_To_High))
            cmbxADIOMode.Items.Add(New ADIOModeOption(ADIOMode.High_For_Time))
            cmbxADIOMode.Items.Add(New ADIOModeOption(ADIOMode.Low_For_Time))
        End If

        'Set selected item in combobox
        If adiomode = ADIOMode.Unknown Then
            cmbxADIOMode.SelectedIndex = 0
        Else
            ' If the stored mode is not offered for this port, no mode is selected here and OK
            ' remains in its previous state.
            For Each modeoption As ADIOModeOption In cmbxADIOMode.Items
                If modeoption.Mode = adiomode Then cmbxADIOMode.SelectedItem = modeoption
            Next
        End If

        'Keep trigger values within the port's thresholds and show them
        Try
            ' Each level is reset independently, the lower one to LowerThreshold and the upper one
            ' to UpperThreshold, whichever side it overshot.
            If minvalue < adioport.Properties.LowerThreshold Or minvalue > adioport.Properties.UpperThreshold Then minvalue = adioport.Properties.LowerThreshold
            If maxvalue > adioport.Properties.UpperThreshold Or maxvalue < adioport.Properties.LowerThreshold Then maxvalue = adioport.Properties.UpperThreshold
            txtMax.Text = maxvalue
            txtMin.Text = minvalue
            ' A value outside the numeric box's Minimum and Maximum throws; the empty catch then
            ' skips any assignments left in the block.
            nudTimerMinutes.Value = minutes
            nudTimerSeconds.Value = seconds
        Catch ex As Exception
        End Try


    End Sub

    Private Sub cmbxADIOMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxADIOMode.SelectedIndexChanged

        Dim modeoption As ADIOModeOption = cmbxADIOMode.SelectedItem
        adiomode = modeoption.Mode

        'Hide everything
        pnlTimer.Visible = False
        LevelsPanel.Visible = False

        'depending on selection, show GUI components to complete the trigger properties
        If adiomode = ADIOMode.Between_Levels Then
            lblMin.Visible = True
            txtMin.Visible = True
            lblMax.Visible = True
            txtMax.Visible = True
            LevelsPanel.Visible = True
        ElseIf adiomode = ADIOMode.Higher_Than Then
            lblMin.Visible = False
            txtMin.Visible = False
            lblMax.Visible = True
            txtMax.Visible = True
            LevelsPanel.Visible = True
        ElseIf adiomode = ADIOMode.Lower_Than Then
            lblMin.Visible = True
            txtMin.Visible = True
            lblMax.Visible = False
            txtMax.Visible = False
            LevelsPanel.Visible = True
        ElseIf adiomode = ADIOMode.High_For_Time Or adiomode = ADIOMode.Low_For_Time Then
            pnlTimer.Visible = True
        End If

        ' Every listed mode enables OK, including the edge modes that show no inputs at all.
        OK_Button.ButtonEnabled = True

    End Sub

    Private Sub nudTimerMinutes_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudTimerMinutes.ValueChanged

        ' Convert.ToInt32 rounds a fractional Value to the nearest integer, with ties going to the
        ' even number.
        minutes = Convert.ToInt32(nudTimerMinutes.Value)

    End Sub

    Private Sub nudTimerSeconds_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudTimerSeconds.ValueChanged

        seconds = Convert.ToInt32(nudTimerSeconds.Value)

    End Sub
End Class
