''' <summary>
''' Command strings for security mode, admin and user passwords and admin login; GET strings end in
''' CR, the "2" variants omit "#" and CR, and SET/login prefixes need the value appended.
''' </summary>
Public Module P3kCommand
    Public Const GET_SECUR_MODE As String = "#SECUR?" & vbCr
    Public Const GET_SECUR_MODE2 As String = "SECUR?"
    Public Const SET_SECUR_MODE As String = "#SECUR "

    Public Const GET_ADMIN_PASS As String = "#PASS? ADMIN" & vbCr
    Public Const GET_ADMIN_PASS2 As String = "PASS? ADMIN"
    Public Const SET_ADMIN_PASS As String = "#PASS ADMIN,"
    Public Const GET_USER_PASS As String = "#PASS? USER" & vbCr
    Public Const GET_USER_PASS2 As String = "PASS? USER"
    Public Const SET_USER_PASS As String = "#PASS USER,"

    Public Const ADMIN_LOGIN As String = "#LOGIN ADMIN,"
 End Module
