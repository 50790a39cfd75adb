' Lets the user type, browse to or reset a working directory, then stores it in the current user's
' registry and opens or creates the driver database in that folder. The caller sets
' workingDirectory before showing the dialog, Load copies it into the text box, and OK passes the
' text to SetWorkingDirectory, which writes the new path back into workingDirectory through its
' ByRef argument.
Option Explicit On
Option Strict On

Imports System.IO
Imports Microsoft.Win32
Imports DriverManager
Imports KMain


Public Class WorkingDirectoryDlg
    Inherits KMain.KDialog

    ''' <summary>
    ''' Read by Load to fill the text box, and overwritten by SetWorkingDirectory only once the
    ''' registry value has been written.
    ''' </summary>
    Public workingDirectory As String

    ''' <summary>
    ''' Enables the esc button for canceling, and enter for confirming the operations
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Enter and Escape are caught before the focused control sees them, so Enter in the text
        ' box runs the same checks as clicking OK; returning True consumes the key.
        If keyData = System.Windows.Forms.Keys.Enter Then

            OK_Button_Click(Nothing, Nothing)
            Return True
        ElseIf keyData = System.Windows.Forms.Keys.Escape Then
            Cancel_Button_Click(Nothing, Nothing)
            Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' An empty box skips saving and still closes with OK, leaving workingDirectory unchanged.
        If Not String.IsNullOrEmpty(txtWorkingDirectory.Text) Then
            ' On failure the dialog stays open so the user can correct the path.
            If Not SetWorkingDirectory(txtWorkingDirectory.Text, workingDirectory) Then
                MessageDialog.ShowDialog(Me, "The working directory could not be set", False)
                Return
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefault.Click
        txtWorkingDirectory.Text = GetDefaultWorkingDirectory()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim path As String = txtWorkingDirectory.Text
        Using dlg As New FolderBrowserDialog()

        dlg.Description = "Please select a working directory"
        dlg.RootFolder = Environment.SpecialFolder.Desktop
        ' Empty text starts the browser at the default directory. Only an OK result copies the
        ' choice back, so Cancel leaves the text as it was.
        If String.IsNullOrEmpty(path) Then
            dlg.SelectedPath = GetDefaultWorkingDirectory()
        Else
            dlg.SelectedPath = path
        End If
        dlg.ShowNewFolderButton = True

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtWorkingDirectory.Text = dlg.SelectedPath
        End If
        End Using
    End Sub

    Private Sub WorkingDirectoryDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtWorkingDirectory.Text = workingDirectory
    End Sub

    Public Shared Function GetDefaultWorkingDirectory() As String
        ' Any exception, or neither directory existing, falls through to String.Empty instead of
        ' raising an error.
        Try
            If Directory.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments) Then
                Return My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Telvilor\Telvilor K-Config2"
            ElseIf Directory.Exists(CStr(0)) Then
                Return CStr(0) & "\Telvilor\Telvilor K-Config2"
            End If
        Catch ex As Exception

        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Sets the working folder to the default location.
    ''' </summary>
    ''' <returns>True for success, false for failure.</returns>
    Public Function SetDefaultWorkingDirectory(ByRef maindirectory As String) As Boolean
        Return SetWorkingDirectory(GetDefaultWorkingDirectory, maindirectory)
    End Function

    ''' <summary>
    ''' Sets the working folder to the given path
    ''' </summary>
    ''' <param name="path">The path to the new working folder.</param>
    ''' <returns>True for success, false for failure.</returns>
    Public Function SetWorkingDirectory(ByVal path As String, ByRef maindirectory As String) As Boolean
        Dim keyTemp As RegistryKey = Nothing
        Dim keyMain As RegistryKey = Nothing
        Dim keyCompany As RegistryKey = Nothing

        Try
            ' Creating the folder first means a path that cannot be created fails before anything
            ' is written to the registry.
            If Not Directory.Exists(path) Then
                Directory.CreateDirectory(path)
            End If

            ' Software is opened writable so that the company and product subkeys below can be
            ' created. CreateSubKey opens them if they already exist.
            keyMain = Registry.CurrentUser.OpenSubKey("Software", True)
            If keyMain Is Nothing Then
                Return False
            End If

            keyCompany = keyMain.CreateSubKey("Telvilor")

            If keyCompany Is Nothing Then
                Return False
            End If

            keyTemp = keyCompany.CreateSubKey("Telvilor K-Config2")
            If keyTemp Is Nothing Then
                Return False
            End If
            keyTemp.SetValue("WorkingDirectory", path)

            If keyTemp Is Nothing Then
                Return False
            End If

            keyTemp.Close()

            ' The caller's variable changes only after the registry write. If the driver step
            ' below throws, the method returns False with maindirectory already updated.
            maindirectory = path

            Dim p As String = maindirectory & "\" & "Drivers3.xml"

            'open the driver with current working path
            If File.Exists(p) Then
                Drivers.SetDefaultDriverFileName(p)
                Drivers.LoadDefault()
                MessageDialog.ShowDialog(Me, "Existing driver database loaded", False)
            Else
                ' create a new empty database
                Drivers.Save(p)
            End If
        Catch ex As Exception
            Return False
        Finally
            ' Runs on every exit, early return and exception alike, so each key that was opened
            ' gets closed.
            If keyTemp IsNot Nothing Then
                keyTemp.Close()
            End If
            If keyCompany IsNot Nothing Then
                keyCompany.Close()
            End If
            If keyMain IsNot Nothing Then
                keyMain.Close()
            End If
        End Try

        Return True
    End Function
End Class
