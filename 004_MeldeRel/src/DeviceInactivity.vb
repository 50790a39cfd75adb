''' <summary>
''' Dialog that edits an inactivity value. The caller sets Inactivity before showing it, Load copies
''' that value into the timeout control, and OK copies the control's value back and closes with OK.
''' Cancel closes without touching Inactivity. Enter and Escape are routed to the same two handlers.
''' </summary>
Public Class DeviceInactivity

    Private _inactivity As Integer
    Public Property Inactivity() As Integer
        Get
            Return _inactivity
        End Get
        Set(ByVal value As Integer)
            _inactivity = value
        End Set
    End Property


    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Enter is consumed even when OK is disabled, so it never reaches the base handling.
        If keyData = Keys.Enter Then
            If OK_Button.ButtonEnabled Then
                Call OK_Button_Click(Nothing, Nothing)
            End If
            Return True
        End If

        If keyData = Keys.Escape Then

            Call Cancel_Button_Click(Nothing, Nothing)
            Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Convert.ToInt32 rounds a decimal to the nearest integer, with halves going to even (2.5
        ' becomes 2, 3.5 becomes 4).
        _inactivity = Convert.ToInt32(nudInactivityTimeoutMinutes.Value)

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub DeviceInactivity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        nudInactivityTimeoutMinutes.Value = _inactivity
    End Sub

End Class
