''' <summary>
''' Holds one device query: its command text, a name that ToString returns, a QueryType, a
''' QueryFormat for reading the reply, a fixed table of 15 expected results each carrying a
''' CommandStatus, and a list of alert thresholds. RegisterAlertScript turns a query's type and
''' thresholds into alert-registration script lines for a port. Both constructors and the
''' QueryExceptedResult getter fill empty result slots, so callers can read their strings and status
''' without null checks. CommandStatus converts between status text and the Status enum, and
''' QueryFormat only stores reply-format settings with their defaults.
''' </summary>
Public Class Query
    Private _queryType As QueryType
    Private _queryCommand As String

    ''' <summary>
    ''' The bound 14 gives 15 slots (0 to 14), the same count the QueryExceptedResult getter
    ''' restores.
    ''' </summary>
    Private _queryExceptedResult(14) As ExceptedResult
    Private _queryFormat As New QueryFormat
    Private _queryName As String

    Public _alerts As List(Of Alerts)

    Public _queryExpectedResultKdrString As String
    Public _queryGeneralSettingsKdrString As String
    Public _isAlertsEnabled As Boolean = False
    Public _maxLampHour As String = ""
    ''' <summary>
    ''' Shared fields, so one value holds for every Query; changing it through any instance changes
    ''' it for all. _timeOut is read through Val in MaxAllowedTimeInterval.
    ''' </summary>
    Public Shared _polingTime As String = "30"
    Public Shared _timeOut As String = "5"
    ''' <summary>
    ''' The reply the script waits for when the query has no reply time limit.
    ''' </summary>
    Public QueryReply As String = ""

    ''' <summary>
    ''' Time in ms the reply may take: the shared time-out, which is given in seconds.
    ''' </summary>
    Public ReadOnly Property MaxAllowedTimeInterval As Integer
        Get
            ' Val reads the leading number and gives 0 for text with none, so "5" yields 5000,
            ' "2.5" yields 2500 and "abc" yields 0; a value above about 2147483 seconds overflows
            ' Integer in CInt and throws.
            Return CInt(Val(_timeOut) * 1000)
        End Get
    End Property

    ''' <summary>
    ''' Returns script text ending in CRLF, so results for several queries can be concatenated, or
    ''' Nothing when the query is Nothing, its type is neither POWER nor LAMP_HOUR, or a LAMP_HOUR
    ''' query has fewer than two alerts. curPortName is inserted unquoted.
    ''' </summary>
    Shared Function RegisterAlertScript(ByVal query As Query, ByVal curPortName As String) As String
        If query Is Nothing Then Return Nothing

        Select Case query.QueryType
            Case QueryType.POWER
                ' POWER registers one string alert on POWER_STATUS that matches any value.
                Return "Register_Alert_Str(" + curPortName + ",""POWER_STATUS"",""*"")" + vbCrLf
            Case QueryType.LAMP_HOUR

                If query.Alerts Is Nothing = False Then
                    If query.Alerts.Count > 1 Then
                        ' Builds three bands from the first two alert values, ignoring any later
                        ' alerts: with values "1000" and "1500", OK covers * to 1000, WARNING 1000
                        ' to 1500, and ERROR 1500 to *.
                        Return "Register_Alert_Int(" + curPortName + ",""LAMP_HOURS"",""OK"",""*"",""" + query.Alerts(0)._value + """)" + vbCrLf + _
                       "Register_Alert_Int(" + curPortName + ",""LAMP_HOURS"",""WARNING"",""" + query.Alerts(0)._value + """,""" + query.Alerts(1)._value + """)" + vbCrLf + _
                       "Register_Alert_Int(" + curPortName + ",""LAMP_HOURS"",""ERROR"",""" + query.Alerts(1)._value + """,""*"")" + vbCrLf

                    End If
                End If
        End Select
        ' Reached by every case that did not return a script above.
        Return Nothing
    End Function

    ''' <summary>
    ''' Default query: type OTHER with empty name and command.
    ''' </summary>
    Public Sub New()
        _queryType = QueryType.OTHER
        _queryName = ""
        _queryFormat = New QueryFormat
        _queryCommand = ""
        ' Replaces Nothing in each slot's strings with empty strings and gives each slot its own
        ' CommandStatus, which defaults to OK.
        For indexQueryExceptedResult As Integer = 0 To _queryExceptedResult.Length - 1
            If _queryExceptedResult(indexQueryExceptedResult)._commandString Is Nothing Then
                _queryExceptedResult(indexQueryExceptedResult)._commandString = String.Empty
            End If

            If _queryExceptedResult(indexQueryExceptedResult)._statusKey Is Nothing Then

                _queryExceptedResult(indexQueryExceptedResult)._statusKey = String.Empty
            End If

            If _queryExceptedResult(indexQueryExceptedResult)._CommandStatus Is Nothing Then

                _queryExceptedResult(indexQueryExceptedResult)._CommandStatus = New CommandStatus
            End If
        Next
        ' Each query gets its own empty list, so RegisterAlertScript sees zero alerts instead of
        ' Nothing until thresholds are added.
        _alerts = New List(Of Alerts)
    End Sub
    ''' <summary>
    ''' Same setup as the default constructor, but with the given name and type.
    ''' </summary>
    Public Sub New(ByVal QueryName As String, ByVal QueryType As QueryType)
        _queryType = QueryType
        _queryName = QueryName
        _queryFormat = New QueryFormat
        _queryCommand = ""
        For indexQueryExceptedResult As Integer = 0 To _queryExceptedResult.Length - 1
            If _queryExceptedResult(indexQueryExceptedResult)._commandString Is Nothing Then
                _queryExceptedResult(indexQueryExceptedResult)._commandString = String.Empty
            End If

            If _queryExceptedResult(indexQueryExceptedResult)._statusKey Is Nothing Then

                _queryExceptedResult(indexQueryExceptedResult)._statusKey = String.Empty
            End If

            If _queryExceptedResult(indexQueryExceptedResult)._CommandStatus Is Nothing Then

                _queryExceptedResult(indexQueryExceptedResult)._CommandStatus = New CommandStatus
            End If
        Next
        _alerts = New List(Of Alerts)
    End Sub
    ''' <summary>
    ''' A query therefore shows as its name wherever it is converted to text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return _queryName
    End Function
    Public Property QueryType() As QueryType
        Get
            Return _queryType
        End Get
        Set(ByVal value As QueryType)
            _queryType = value
        End Set
    End Property
    Public Property QueryCommand() As String
        Get
            Return _queryCommand
        End Get
        Set(ByVal value As String)
            _queryCommand = value
        End Set
    End Property
    Public Property Alerts() As List(Of Alerts)
        Get
            Return _alerts
        End Get
        Set(ByVal Value As List(Of Alerts))
            _alerts = Value
        End Set
    End Property

    Public Property QueryExceptedResult() As ExceptedResult()
        Get
            ' An array shorter than 15 assigned through the setter is grown here; Array.Resize
            ' keeps the existing elements and the loop fills the new ones. Longer arrays are
            ' returned unchanged.
            If Me._queryExceptedResult.Length < 15 Then
                Array.Resize(Me._queryExceptedResult, 15)
                For indexQueryExceptedResult As Integer = 0 To _queryExceptedResult.Length - 1
                    If _queryExceptedResult(indexQueryExceptedResult)._commandString Is Nothing Then

                        _queryExceptedResult(indexQueryExceptedResult)._commandString = String.Empty
                    End If

                    If _queryExceptedResult(indexQueryExceptedResult)._statusKey Is Nothing Then

                        _queryExceptedResult(indexQueryExceptedResult)._statusKey = String.Empty
                    End If

                    If _queryExceptedResult(indexQueryExceptedResult)._CommandStatus Is Nothing Then

                        _queryExceptedResult(indexQueryExceptedResult)._CommandStatus = New CommandStatus
                    End If
                Next
            End If
            Return Me._queryExceptedResult
        End Get
        Set(ByVal value As ExceptedResult())
            ' Stores the caller's array itself, so later changes through either reference are
            ' shared.
            Me._queryExceptedResult = value
        End Set
    End Property
    Public Property QueryFormat() As QueryFormat
        Get
            Return _queryFormat
        End Get
        Set(ByVal value As QueryFormat)
            _queryFormat = value
        End Set
    End Property
    Public Property QueryName() As String
        Get
            Return _queryName
        End Get
        Set(ByVal value As String)
            _queryName = value
        End Set
    End Property


End Class
''' <summary>
''' Holds reply-format settings; the constructor sets the defaults: begin 0, stop at END_OF_RES,
''' stop value "0", ASCII, big-endian, no units.
''' </summary>
Public Class QueryFormat
    Private _begin As Integer = 0
    Private _stopF As StopFiled = StopFiled.END_OF_RES
    Private _stopValue As String
    Private _answerFormat As AnswerFormat
    Private _endianType As EndainType
    Private _responseUnits As ResponseUnits
    Public _kdrString As String
    Public _bitNum As String = "0"
    Public Sub New()
        ' The integer 0 is converted to the string "0" on assignment.
        _stopValue = 0
        _answerFormat = AnswerFormat.ASCII
        _endianType = EndainType.BIG_ENDIAN
        _responseUnits = ResponseUnits.NONE
    End Sub
    Public Property Begin() As Integer
        Get
            Return _begin
        End Get
        Set(ByVal value As Integer)
            _begin = value
        End Set
    End Property
    Public Property StopF() As StopFiled
        Get
            Return _stopF
        End Get
        Set(ByVal value As StopFiled)
            _stopF = value
        End Set
    End Property
    Public Property StopValue() As String
        Get
            Return _stopValue
        End Get
        Set(ByVal value As String)
            _stopValue = value
        End Set
    End Property
    Public Property AnswerFormat() As AnswerFormat
        Get
            Return _answerFormat
        End Get
        Set(ByVal value As AnswerFormat)
            _answerFormat = value
        End Set
    End Property
    Public Property EndianType() As EndainType
        Get
            Return _endianType
        End Get
        Set(ByVal value As EndainType)
            _endianType = value
        End Set
    End Property
    Public Property ResponseUnits() As ResponseUnits
        Get
            Return _responseUnits
        End Get
        Set(ByVal value As ResponseUnits)
            _responseUnits = value
        End Set
    End Property
End Class
Public Class CommandStatus
    Public _status As Status = Status.OK

    Public Sub New()
        _status = Status.OK
    End Sub
    Public Sub New(ByVal Status_ As Status)
        _status = Status_
    End Sub

    ''' <summary>
    ''' Maps status text to the enum: "ERROR" gives ERR, and "NOTICE", "OK" and "WARNING" give their
    ''' namesakes; any other text leaves the status at OK.
    ''' </summary>
    Public Sub New(ByVal Status_ As String)
        _status = Status.OK
        Select Case Status_
            Case "ERROR"
                _status = Status.ERR
            Case "NOTICE"
                _status = Status.NOTICE
            Case "OK"
                _status = Status.OK
            Case "WARNING"
                _status = Status.WARNING
        End Select
    End Sub

    ''' <summary>
    ''' Returns the text that the string constructor maps back to the same status, so the two
    ''' round-trip.
    ''' </summary>
    Public Function ShortName() As String
        Select Case _status
            Case Status.ERR
                Return "ERROR"
            Case Status.NOTICE
                Return "NOTICE"
            Case Status.OK
                Return "OK"
            Case Status.WARNING
                Return "WARNING"
        End Select
        ' Only reached for a Status value not listed above.
        Return "Ok"
    End Function

    ''' <summary>
    ''' Gives the same text as ShortName.
    ''' </summary>
    Public Overrides Function ToString() As String
        Select Case _status
            Case Status.ERR
                Return "ERROR"
            Case Status.NOTICE
                Return "NOTICE"
            Case Status.OK
                Return "OK"
            Case Status.WARNING
                Return "WARNING"
        End Select
        Return "Ok"

    End Function

End Class
