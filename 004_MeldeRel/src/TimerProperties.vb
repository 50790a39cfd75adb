''' <summary>
''' A dialog that edits minutes, seconds and a name. The caller sets the properties before showing
''' it, Load copies them into the controls, and OK copies the controls back only when a name is
''' entered. DialogResult tells the caller whether to read new values.
''' </summary>
Public Class TimerProperties

    ''' <summary>
    ''' These defaults of 5 show if the caller sets nothing before Load.
    ''' </summary>
    Private _minutes As Integer = 5
    Private _seconds As Integer = 5
    Private _triggername As String = String.Empty

    Public Property Minutes() As Integer
        Get
            Return _minutes
        End Get
        Set(ByVal value As Integer)
            _minutes = value
        End Set
    End Property

    Public Property Seconds() As Integer
        Get
            Return _seconds
        End Get
        Set(ByVal value As Integer)
            _seconds = value
        End Set
    End Property

    Public Property TriggerName() As String
        Get
            Return _triggername
        End Get
        Set(ByVal value As String)
            _triggername = value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' An empty name keeps the dialog open and leaves all three properties unchanged.
        If TextBoxName.Text.Length = 0 Then
            KMain.ErrorDialog.ShowDialog(Me, "Please enter a name for trigger.", True)
            Exit Sub
        End If

        ' CInt rounds the control's Decimal value to the nearest integer.
        _minutes = CInt(nudTimerMinutes.Value)
        _seconds = CInt(nudTimerSeconds.Value)
        _triggername = TextBoxName.Text

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Close()
       
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        If keyData = Keys.Enter Then
            ' Enter is consumed even when OK is disabled, so it never reaches the focused control.
            If OK_Button.ButtonEnabled Then
                OK_Button_Click(Nothing, Nothing)
            End If
            Return True

        ElseIf keyData = Keys.Escape Then
            Cancel_Button_Click(Nothing, Nothing)
            Return True

        End If

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    Private Sub DeviceInactivity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A value outside the control's Minimum and Maximum throws ArgumentOutOfRangeException
        ' here.
        nudTimerMinutes.Value = _minutes
        nudTimerSeconds.Value = _seconds
        TextBoxName.Text = _triggername

    End Sub

End Class
