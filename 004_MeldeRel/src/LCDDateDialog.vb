''' <summary>
''' Lets the user pick a date layout and a time layout from two combo boxes and stores the pair as
''' one integer code: the date index plus four times the time index. Set DateFormat before the
''' dialog is shown, since Load reads it to preselect the combos; read it after an OK result. The
''' shared functions convert codes to labels and back.
''' </summary>
Public Class LCDDateDialog

    Public Enum Date_Time_Format
        NO_DATE = 0
        EU_DATE = 1
        US_DATE = 2
        AM_PM = 4
        FULL_H = 8
    End Enum

    ''' <summary>
    ''' Combined format code: 0 to 2 comes from the date choice, plus 4 or 8 from the time choice; 0
    ''' means no date and no time choice.
    ''' </summary>
    Dim _dateFormat As Integer = 0

    Public Property DateFormat() As Integer
        Get
            Return _dateFormat
        End Get
        Set(ByVal value As Integer)
            _dateFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Matches only bare Enter or Escape, since keyData includes modifier bits; Shift+Enter and
    ''' other keys go to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            OK_Button_Click(Nothing, Nothing)
            Return True
        ElseIf keyData = Keys.Escape Then
            Cancel_Button_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' For example, date index 2 and time index 1 give 2 + 4 = 6, which is US_DATE plus AM_PM;
        ' time index 2 adds 8, which is FULL_H.
        _dateFormat = KComboDate.SelectedIndex + 4 * KComboTime.SelectedIndex
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DeviceInactivity_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = Cursor.Position

        KComboDate.InitItems()
        KComboTime.InitItems()

        ' Both combos are reset to index 0 first, so a code that SetDateFormat does not match,
        ' including 0, leaves both on their first entry.
        KComboDate.SelectedIndex = 0
        KComboTime.SelectedIndex = 0

        SetDateFormat()

    End Sub

    ''' <summary>
    ''' Reverses the OK encoding by checking each of the eight non-zero codes in turn and setting
    ''' only the combo indexes that differ from 0.
    ''' </summary>
    Private Sub SetDateFormat()
        If _dateFormat = Date_Time_Format.EU_DATE Then
            KComboDate.SelectedIndex = 1
        ElseIf _dateFormat = Date_Time_Format.US_DATE Then
            KComboDate.SelectedIndex = 2
        ElseIf _dateFormat = Date_Time_Format.AM_PM Then
            KComboTime.SelectedIndex = 1
        ElseIf _dateFormat = (Date_Time_Format.EU_DATE + Date_Time_Format.AM_PM) Then
            KComboDate.SelectedIndex = 1
            KComboTime.SelectedIndex = 1
        ElseIf (_dateFormat = Date_Time_Format.US_DATE + Date_Time_Format.AM_PM) Then
            KComboDate.SelectedIndex = 2
            KComboTime.SelectedIndex = 1
        ElseIf (_dateFormat = Date_Time_Format.FULL_H) Then
            KComboTime.SelectedIndex = 2
        ElseIf _dateFormat = (Date_Time_Format.EU_DATE + Date_Time_Format.FULL_H) Then
            KComboDate.SelectedIndex = 1
            KComboTime.SelectedIndex = 2
        ElseIf (_dateFormat = Date_Time_Format.US_DATE + Date_Time_Format.FULL_H) Then
            KComboDate.SelectedIndex = 2
            KComboTime.SelectedIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' Any code not listed, including 0, returns an empty string.
    ''' </summary>
    Public Shared Function DateFormatToString(ByVal _format As Integer) As String
        If _format = Date_Time_Format.EU_DATE Then
            Return "DD/MM/YY"
        ElseIf _format = Date_Time_Format.US_DATE Then
            Return "MM/DD/YY"
        ElseIf _format = Date_Time_Format.AM_PM Then
            Return "12H"
        ElseIf _format = (Date_Time_Format.EU_DATE + Date_Time_Format.AM_PM) Then
            Return "DD/MM/YY 12H"
        ElseIf (_format = Date_Time_Format.US_DATE + Date_Time_Format.AM_PM) Then
            Return "MM/DD/YY 12H"
        ElseIf (_format = Date_Time_Format.FULL_H) Then
            Return "24H"
        ElseIf _format = (Date_Time_Format.EU_DATE + Date_Time_Format.FULL_H) Then
            Return "DD/MM/YY 24H"
        ElseIf (_format = Date_Time_Format.US_DATE + Date_Time_Format.FULL_H) Then
            Return "MM/DD/YY 24H"
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' The label must match exactly, including case and spacing; any other text returns 0, so an
    ''' unknown label becomes the no-format code.
    ''' </summary>
    Public Shared Function StringToDateFormat(ByVal _format As String) As Integer
        If _format = "DD/MM/YY" Then
            Return Date_Time_Format.EU_DATE
        ElseIf _format = "MM/DD/YY" Then
            Return Date_Time_Format.US_DATE
        ElseIf _format = "12H" Then
            Return Date_Time_Format.AM_PM
        ElseIf _format = "DD/MM/YY 12H" Then
            Return (Date_Time_Format.EU_DATE + Date_Time_Format.AM_PM)
        ElseIf _format = "MM/DD/YY 12H" Then
            Return (Date_Time_Format.US_DATE + Date_Time_Format.AM_PM)
        ElseIf _format = "24H" Then
            Return (Date_Time_Format.FULL_H)
        ElseIf _format = "DD/MM/YY 24H" Then
            Return (Date_Time_Format.EU_DATE + Date_Time_Format.FULL_H)
        ElseIf _format = "MM/DD/YY 24H" Then
            Return (Date_Time_Format.US_DATE + Date_Time_Format.FULL_H)
        End If
        Return 0
    End Function

End Class
