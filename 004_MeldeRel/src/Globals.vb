''' <summary>
''' Holds shared constants, colors, enums and stateless helpers used across the program. Byte arrays
''' are rendered as quoted ASCII, hex, decimal or a mixed list of quoted text and hex items, and two
''' arrays can be compared by content. Colors are shifted or lightened for the UI, and integers are
''' clamped into the byte range. Device XML paths are built under a Devices folder of a given
''' working directory. GetDevicePath and GetDevicesFileList both build on GetDevicesDirectory, so
''' every device path uses the same "\" separator.
''' </summary>
Public Module Globals

#Region "Constants"
    Public Const MAX_BUTTON_NAME_LENGTH As Integer = 32
    Public Const MAX_COMMAND_LENGTH As Integer = 400
    Public Const MAX_RESPONSE_LENGTH As Integer = 30
    Public Const POOLING_INTERVAL As Integer = 30
    Public Const QUERY_TIME_OUT As Integer = 5

    Public ENABLED_ADVANCED_FEATURES As Boolean = True

    Public WallColorLight As Color = Color.FromArgb(192, 192, 176)
    Public WallColorDark As Color = Color.FromArgb(48, 48, 32)

    Public ControlColorRequireAttention As Color = Color.LightGreen
    Public ControlColorUserData As Color = Color.LightCyan

#End Region

#Region "Enums"
    ' Files
    Public Enum FileTypes
        PORT_DEF
        KDR
        MAIN_SCRIPT
        MACRO_SCHEDULER
    End Enum

    Public Enum BytesDisplayFormats
        BYTES_DISPLAY_HEX
        BYTES_DISPLAY_DECIMAL
        BYTES_DISPLAY_STRING
    End Enum
#End Region


#Region "Languages"
    Public Enum Language
        English
        German
        French
        Spanish
        Portuguese
        Italian
        Thai
        Chinese
        Japanese
        Russian

    End Enum
#End Region

#Region "Global Variables"
    Public ShowUsbDriverMsg As Boolean
    Public MacroSchedulerTxtFile As String
#End Region

#Region "Converting Functions"

    ''' <summary>
    ''' Decodes the whole array as ASCII and wraps it in double quotes. Nothing returns Nothing, and
    ''' an empty array returns just the two quote characters.
    ''' </summary>
    Public Function BytesVectorToString(ByVal bytesVector() As Byte) As String
        If (bytesVector Is Nothing) Then Return Nothing

        Dim retString As String
        retString = """" & System.Text.Encoding.ASCII.GetString(bytesVector) & """"

        Return retString
    End Function

    Public Function BytesVectorToMix(ByVal bytesVector() As Byte) As String
        Dim result As String = ""
        Dim temp As String = ""
        Dim newString As Boolean = False

        If (bytesVector Is Nothing) Then Return Nothing

        For i As Integer = 0 To bytesVector.Length - 1
            temp = ""
            ' Printable ASCII from 0x20 to 0x7E, except the double quote, is gathered into quoted
            ' runs; every other byte becomes a two-digit 0xNN item. For example, bytes 41 42 0D
            ' build "A, then "AB, then "AB",0x0D, and the trailing comma is removed at the end.
            If ((bytesVector(i) >= &H20) And (bytesVector(i) <= &H7E) And (bytesVector(i) <> &H22)) Then
                temp = Chr(bytesVector(i))
                If (newString = False) Then
                    temp = """" & temp
                End If
                newString = True
            Else
                temp = bytesVector(i).ToString("X")
                If (temp.Length = 1) Then temp = "0" & temp
                temp = "0x" & temp
                If (newString = True) Then temp = """" & "," & temp
                temp = temp & ","
                newString = False
            End If

            result = result & temp

        Next

        ' Closes a quote left open by trailing text, then drops the comma left by a trailing hex
        ' item. An empty array ends as an empty string.
        If (newString = True) Then result = result & """"
        If (result.Length > 0) Then
            If (result(result.Length - 1) = ",") Then
                result = result.Remove(result.Length - 1)
            End If
        End If
        Return result
    End Function

    Public Function BytesVectorToHex(ByVal bytesVector() As Byte) As String

        Dim result As String = ""
        Dim sResult As String
        If (bytesVector Is Nothing) Then Return Nothing

        ' Items are joined with spaces, then the string is trimmed and the spaces become commas,
        ' so no separator is left at the end. For example, {10, 255} gives 0x0A,0xFF, and an empty
        ' array gives an empty string.
        For i As Integer = 0 To bytesVector.Length - 1
            sResult = bytesVector(i).ToString("X")
            If (sResult.Length = 1) Then sResult = "0" & sResult
            result = result & "0x" & sResult & " "
        Next
        result = result.Trim
        result = result.Replace(" ", ",")
        Return result
    End Function


    ''' <summary>
    ''' Uses the same join as BytesVectorToHex but with plain decimal values, so {10, 255} gives
    ''' 10,255.
    ''' </summary>
    Public Function BytesVectorToDecimal(ByVal bytesVector() As Byte) As String
        Dim result As String = ""
        Dim sResult As String
        If (bytesVector Is Nothing) Then Return Nothing

        For i As Integer = 0 To bytesVector.Length - 1
            sResult = bytesVector(i).ToString()
            result = result & sResult & " "
        Next
        result = result.Trim
        result = result.Replace(" ", ",")
        Return result

    End Function


    ''' <summary>
    ''' Two Nothing arrays count as equal, while exactly one Nothing counts as unequal. Otherwise
    ''' the lengths and each byte at the same index must match.
    ''' </summary>
    Public Function CompareByteVectors(ByRef vector1() As Byte, ByRef vector2() As Byte) As Boolean
        If ((vector1 Is Nothing) Or (vector2 Is Nothing)) Then
            If ((vector1 Is Nothing) And (vector2 Is Nothing)) Then
                Return True
            Else
                Return False
            End If
        Else
            If (vector1.Length <> vector2.Length) Then Return False
            For i As Integer = 0 To vector1.Length - 1
                If (vector1(i) <> vector2(i)) Then Return False
            Next
        End If
        Return True
    End Function

#End Region

#Region "UI"
    ''' <summary>
    ''' Adds the same offset to each channel and clamps the result to 0–255, so a negative offset
    ''' darkens the color. For example, (250, 10, 0) with +10 gives (255, 20, 10). The result is
    ''' always fully opaque.
    ''' </summary>
    Function ColorOffset(ByVal c As Color, ByVal offset As Integer) As Color
        Dim red As Integer = Math.Min(Math.Max(CInt(c.R) + offset, 0), 255)
        Dim green As Integer = Math.Min(Math.Max(CInt(c.G) + offset, 0), 255)
        Dim blue As Integer = Math.Min(Math.Max(CInt(c.B) + offset, 0), 255)
        Return Color.FromArgb(red, green, blue)
    End Function

    ''' <summary>
    ''' Moves each channel halfway toward 255, with the step rounded down. A channel of 100 gains
    ''' floor(155 / 2) = 77 and becomes 177, while 255 stays 255.
    ''' </summary>
    Function ColorBrighter(ByVal c As Color) As Color
        Dim red As Integer = CInt(c.R) + Math.Floor((255 - CInt(c.R)) / 2.0)
        Dim green As Integer = CInt(c.G) + Math.Floor((255 - CInt(c.G)) / 2.0)
        Dim blue As Integer = CInt(c.B) + Math.Floor((255 - CInt(c.B)) / 2.0)
        Return Color.FromArgb(red, green, blue)
    End Function

#End Region

#Region "DB"
    ''' <summary>
    ''' Clamps to the byte range: -5 gives 0, 300 gives 255, and 0–255 pass through unchanged.
    ''' </summary>
    Public Function GetByteFromInteger(ByVal i As Integer) As Byte
        If (i < 0) Then
            Return 0
        ElseIf (i > Byte.MaxValue) Then
            Return Byte.MaxValue
        End If
        Return i
    End Function


#End Region

#Region "Pathes"
    Public Function GetDevicesDirectory(ByVal workingDirectory As String) As String
        Return workingDirectory & "\Devices"
    End Function

    Public Function GetDevicePath(ByVal workingDirectory As String, ByVal filename As String) As String
        Return GetDevicesDirectory(workingDirectory) & "\" & filename & ".xml"
    End Function

    Public Function GetDevicesFileList(ByVal workingDirectory As String) As List(Of String)
        ' A missing Devices folder yields an empty list instead of an exception from GetFiles.
        If (IO.Directory.Exists(GetDevicesDirectory(workingDirectory)) = False) Then Return New List(Of String)
        ' Built as GetDevicePath does, so callers can cut the name after the last "\" on Linux too.
        Return New List(Of String)(IO.Directory.GetFiles(GetDevicesDirectory(workingDirectory), "*.xml", IO.SearchOption.TopDirectoryOnly).Select(Function(f) GetDevicesDirectory(workingDirectory) & "\" & IO.Path.GetFileName(f)))
    End Function

    ''' <summary>
    ''' Removes tab characters anywhere in the string, then trims leading and trailing whitespace.
    ''' </summary>
    Public Function FormatString(ByVal s As String) As String
        If (s Is Nothing) Then Return Nothing
        Dim invalidChars() As Char = {CChar(vbTab)}
        Return StripInvalidChars(s, invalidChars).Trim()
    End Function


    Public Function StripInvalidChars(ByVal s As String, ByVal chars As Char()) As String
        If (s Is Nothing) Then Return Nothing
        If (chars Is Nothing) Then Return s
        ' Removes one matching character at a time and searches again from the start after each
        ' removal, until no listed character remains.
        Dim index As Integer = s.IndexOfAny(chars)
        While (index >= 0)
            s = s.Remove(index, 1)
            index = s.IndexOfAny(chars)
        End While
        Return s
    End Function

#End Region
End Module
