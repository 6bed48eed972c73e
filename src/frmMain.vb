' A small launcher form that stores the folder holding the charting spreadsheet in the current
' user's registry, then opens that spreadsheet in Excel or a readme in WordPad. Load and the
' folder dialog both go through SetSpreadsheetLoc, which keeps the text box and mySpreadsheetPath
' in step with the stored value. The close button reads the text box, while the readme button
' reads mySpreadsheetPath, so typed edits reach the readme only once they are saved.
Imports Microsoft.Win32

Public Class frmMain
    ''' <summary>
    ''' Folder last set by SetSpreadsheetLoc; the readme lookup appends a backslash and file name to
    ''' it.
    ''' </summary>
    Public mySpreadsheetPath As String = ""

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblCopyright.Text = My.Application.Info.Copyright
        lblVersion.Text = My.Application.Info.Version.ToString
        SetSpreadsheetLoc()

    End Sub

    Private Sub btrnDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btrnDirectory.Click
        With FolderBrowserDialog1
            .ShowNewFolderButton = True
            .SelectedPath = "c:\"
            ' Cancelling or picking nothing leaves the stored location untouched.
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso Not (.SelectedPath = "") Then
                SetSpreadsheetLoc(.SelectedPath)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Save the Spreadsheet Location in the user's registry and update the UI to reflect changes.
    ''' </summary>
    ''' <param name="strPath">Spreadsheet Location</param>
    Private Sub SetSpreadsheetLoc(Optional ByVal strPath As String = "")
        Const MY_KEY As String = "SOFTWARE\Garreza\DiabetesCharting"
        Dim regKey As RegistryKey

        regKey = My.Computer.Registry.CurrentUser.CreateSubKey(MY_KEY)
        regKey.Close()

        Dim profileDir As String
        ' An omitted or empty argument means reload the stored value; a Nothing argument also ends
        ' at the default below, because Nothing compares equal to "" in VB.
        If strPath Is Nothing Or Not (strPath = "") Then
            profileDir = strPath
        Else
            ' The value sits on the CurrentUser root with the full key text as its value name, and
            ' a missing value yields "".
            profileDir = My.Computer.Registry.CurrentUser.GetValue("HKEY_CURRENT_USER\" & MY_KEY, "").ToString
        End If

        If profileDir Is Nothing OrElse profileDir = "" Then
            'grab default path
            profileDir = My.Application.Info.DirectoryPath
        End If

        ' Writing back even a reloaded or default value keeps the stored location equal to the one
        ' shown.
        My.Computer.Registry.CurrentUser.SetValue("HKEY_CURRENT_USER\" & MY_KEY, profileDir)

        'update UI
        tbSpreadsheet.Text = profileDir
        mySpreadsheetPath = profileDir

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Hide()
        Const FIND_EXCEL_KEY = "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\App Paths\Excel.exe"

        'start Excel
        ' first, find it
        Dim strStartP As String
        strStartP = CStr(My.Computer.Registry.GetValue(FIND_EXCEL_KEY, "Path", ""))
        ' The App Paths value is joined with no separator, so C:\Office\ gives
        ' C:\Office\Excel.exe; when the value is absent, no message appears and the form just
        ' closes.
        If strStartP <> "" Then
            'append executable name
            strStartP &= "Excel.exe"

            If My.Computer.FileSystem.FileExists(strStartP) Then

                'get location of Spreadsheet
                Dim strSheetPath As String = tbSpreadsheet.Text & "\Diabetes Charting Made Simple - Production.xls"
                If My.Computer.FileSystem.FileExists(strSheetPath) Then
                    'save the location
                    SetSpreadsheetLoc(tbSpreadsheet.Text)
                    MsgBox("Opening your spreadsheet.", MsgBoxStyle.Information, "Opening your spreadsheet")
                    'launch Excel

                    strStartP &= " """ & strSheetPath & """"
                    ' Quotes keep the spaced sheet path as one argument; Shell waits up to 1000 ms
                    ' for Excel before returning.
                    Shell(strStartP, AppWinStyle.MaximizedFocus, True, 1000)

                Else
                    MsgBox("Cannot find spreadsheet at path " & strSheetPath, , "Spreadsheet Path Problem")
                End If
            Else
                MsgBox("Cannot find Excel at path " & strStartP, , "Excel Path Problem")
            End If
        End If

        ' Reached on every branch, so the form closes even after an error message.
        Close()
    End Sub

    Private Sub brnReadMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles brnReadMe.Click
        Dim strReadMePath As String = mySpreadsheetPath & "\Readme.rtf"

        'find WordPad
        Const FIND_WORDPAD_KEY = "HKEY_CLASSES_ROOT\Applications\wordpad.exe\shell\open\command"
        Dim strShellCommand As String
        strShellCommand = CStr(My.Computer.Registry.GetValue(FIND_WORDPAD_KEY, "", ""))

        If My.Computer.FileSystem.FileExists(strReadMePath) Then
            If Not strShellCommand = "" Then
                ' A quoted %1 placeholder in the registered command is swapped for the quoted
                ' readme path; otherwise the path is appended, and Shell waits up to 3000 ms.
                If InStr(strShellCommand, """%1""") > 0 Then
                    strShellCommand = strShellCommand.Replace("""%1""", """" & strReadMePath & """")
                Else
                    strShellCommand &= " """ & strReadMePath & """"
                End If

                Shell(strShellCommand, AppWinStyle.MaximizedFocus, True, 3000)
            Else
                MsgBox("Unable to find WordPad", MsgBoxStyle.Exclamation, "ReadMe")
            End If
        Else
            MsgBox("Unable to find readme file at " & strReadMePath, MsgBoxStyle.Exclamation, "ReadMe")
        End If


    End Sub
End Class
