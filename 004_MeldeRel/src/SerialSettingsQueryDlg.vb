' Lets the user edit the baud rate, data bits, parity and stop bits of a serial port in a modal
' dialog. Call SetPort before showing it, because the Load handler reads the stored port to fill
' and preselect the four combo boxes from the enum values. OK writes the chosen values back into
' that port's Properties, and GetPort then returns it.
Imports KMain
Imports DriverManager


Public Class SerialSettingsQueryDlg
    Inherits KDialog

    ''' <summary>
    ''' Holds the port being edited; SetPort replaces it, and OK writes into its Properties.
    ''' </summary>
    Private _currentPort As New SerPort

    Private Sub OK_Button_Click(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Each combo holds plain numbers, or enum values for parity, so the selected item casts
        ' straight back to the property type; with nothing selected, CType of Nothing yields 0.
        _currentPort.Properties.BaudRate = CType(cmbBaudRate.SelectedItem, Integer)
        _currentPort.Properties.DataBits = CType(cmbDataBits.SelectedItem, Byte)
        _currentPort.Properties.Parity = CType(cmbParity.SelectedItem, SerialParities)
        _currentPort.Properties.StopBits = CType(cmbStopBits.SelectedItem, Byte)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Public Sub SetPort(ByVal pm As SerPort)
        _currentPort = pm
    End Sub

    Public Function GetPort() As SerPort
        Return _currentPort
    End Function

    Private Sub SerialSettingsQueryDlg_Load(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "Serial Settings: " + _currentPort.Description

        cmbBaudRate.Items.Clear()
        Dim Br As SerialBaudRates
        ' Each enum value is added as its integer so the list shows numbers like 9600, and
        ' FindStringExact can match the stored rate as text.
        For Each Br In [Enum].GetValues(GetType(SerialBaudRates))
            cmbBaudRate.Items.Add(CInt(Br))
            ' This runs on every pass, so it returns -1 until the stored rate has been added; the
            ' last pass leaves the match selected, or none if no value matches.
            cmbBaudRate.SelectedIndex = cmbBaudRate.FindStringExact(_currentPort.Properties.BaudRate)
        Next

        cmbDataBits.Items.Clear()
        Dim DBs As SerialDataBits
        For Each DBs In [Enum].GetValues(GetType(SerialDataBits))
            'kv4s does not support 9 bits and does not respect the length of the list
            If DBs = 9 Then Continue For
            cmbDataBits.Items.Add(CInt(DBs))
            cmbDataBits.SelectedIndex = cmbDataBits.FindStringExact(_currentPort.Properties.DataBits)
        Next

        cmbParity.Items.Clear()
        Dim Par As SerialParities
        For Each Par In [Enum].GetValues(GetType(SerialParities))
            ' Parity items stay enum values, so selection compares by value rather than by display
            ' text.
            cmbParity.Items.Add(Par)
            cmbParity.SelectedItem = _currentPort.Properties.Parity
        Next

        cmbStopBits.Items.Clear()
        Dim SBs As SerialStopBits
        For Each SBs In [Enum].GetValues(GetType(SerialStopBits))
            cmbStopBits.Items.Add(CInt(SBs))
            cmbStopBits.SelectedIndex = cmbStopBits.FindStringExact(_currentPort.Properties.StopBits)
        Next

    End Sub

    Private Sub RefreshUnsupportedSerialSettings()
        lblSerialUnsupported.Visible = False
    End Sub

    Private Sub cmbSettings_SelectedIndexChanged(ByVal sender As System.Object, _
                                                 ByVal e As System.EventArgs) _
                                             Handles cmbBaudRate.SelectedIndexChanged, _
                                                     cmbDataBits.SelectedIndexChanged, _
                                                     cmbParity.SelectedIndexChanged, _
                                                     cmbStopBits.SelectedIndexChanged

        ' All four combos share this handler, so any change refreshes the unsupported-settings
        ' label.
        RefreshUnsupportedSerialSettings()

    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ' Sets the common 9600, 8 data bits, no parity, 1 stop bit; a value missing from a list
        ' gives -1 and clears that selection.
        cmbBaudRate.SelectedIndex = cmbBaudRate.FindStringExact(9600)
        cmbDataBits.SelectedIndex = cmbDataBits.FindStringExact(8)
        cmbParity.SelectedItem = SerialParities.NONE
        cmbStopBits.SelectedIndex = cmbStopBits.FindStringExact(1)
    End Sub
End Class
