''' <summary>
''' A modal dialog that lists a set of commands and shows the vendor, device, revision and command
''' text of whichever one is selected. The caller passes the list through the ShowDialog overload,
''' which stores it before the base ShowDialog raises Load. Load wraps each command for display and
''' selects the first. The selection handler fills the detail boxes, and double-clicking an item
''' closes the dialog with OK.
''' </summary>
Public Class FindCommandDlg

    Private _commandsList As List(Of Command)

    Public sourceBytes() As Byte = Nothing

    Public Overloads Function ShowDialog(ByVal cl As List(Of Command)) As DialogResult

        ' A null list becomes an empty one, so the Load loop has something to iterate.
        If cl IsNot Nothing Then
            _commandsList = cl
        Else
            _commandsList = New List(Of Command)
        End If

        Return MyBase.ShowDialog()

    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FindCommandDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lstCommands.Items.Clear()

        For Each cmd As Command In _commandsList
            lstCommands.Items.Add(New DisplayedCommand(cmd))
        Next

        ' Setting the index raises SelectedIndexChanged, which fills the detail boxes; an empty
        ' list leaves them untouched.
        If lstCommands.Items.Count > 0 Then
            lstCommands.SelectedIndex = 0
        End If

    End Sub

    Private Sub lstCommands_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstCommands.MouseDoubleClick
        ' Double-clicking takes the same path as OK, so the dialog closes with OK.
        OK_Button_Click(Nothing, Nothing)
    End Sub

    Private Sub lstCommands_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCommands.SelectedIndexChanged
        Dim index As Integer = lstCommands.SelectedIndex

        ' SelectedIndex is -1 when no item is selected.
        If index = -1 Then
            ClearCommandDetails()
        Else
            ' Every item comes from Load as a DisplayedCommand, so this cast holds.
            Dim cmd As DisplayedCommand = CType(lstCommands.SelectedItem, DisplayedCommand)
            Dim innerCmd As Command = cmd.InnerCommand
            txtVendor.Text = innerCmd.GetVendor
            txtDevice.Text = innerCmd.GetDevice
            txtRevision.Text = innerCmd.GetRevision
            txtCommand.Text = innerCmd.GetCommand
        End If
    End Sub

    Private Sub ClearCommandDetails()
        txtVendor.Clear()
        txtDevice.Clear()
        txtRevision.Clear()
        txtCommand.Clear()
    End Sub

    ''' <summary>
    ''' The ListBox shows each item through ToString, and this wrapper supplies that text.
    ''' </summary>
    Private Class DisplayedCommand
        Public Property InnerCommand As Command

        Public Sub New(ByVal innerCommand As Command)
            Me.InnerCommand = innerCommand
        End Sub

        Public Overrides Function ToString() As String
            ' _innerCommand is the backing field of the InnerCommand auto-property.
            Dim vendor As String = _innerCommand.GetVendor
            Dim device As String = _innerCommand.GetDevice
            Dim revision As String = _innerCommand.GetRevision
            Dim commandText As String = _innerCommand.GetCommand

            ' For example, A, B, 1 and X give "A | B | 1 | X".
            Return vendor & " | " & device & " | " & revision & " | " & commandText
        End Function
    End Class
End Class
