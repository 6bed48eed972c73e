''' <summary>
''' Runs each job of frmMain as a user would, pressing its buttons, with the Excel and WordPad
''' stand-ins registered (stubs/register); puts back the registry values that the tests change.
''' </summary>
Public Class frmMainTests
    Implements IDisposable

    Const FOLDER_VALUE As String = "HKEY_CURRENT_USER\SOFTWARE\Garreza\DiabetesCharting"
    Const EXCEL_KEY As String = "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\App Paths\Excel.exe"
    Const WORDPAD_KEY As String = "HKEY_CLASSES_ROOT\Applications\wordpad.exe\shell\open\command"

    ''' <summary>
    ''' Captured when the instance is built, before any test changes it, so Dispose can write the
    ''' value back; xUnit builds a new instance for each test, so each test restores its own
    ''' snapshot.
    ''' </summary>
    Private ReadOnly savedFolder As Object = Registry.CurrentUser.GetValue(FOLDER_VALUE)
    Private ReadOnly savedExcel As Object = Registry.GetValue(EXCEL_KEY, "Path", "")
    Private ReadOnly savedWordPad As String = CStr(Registry.GetValue(WORDPAD_KEY, "", ""))
    ''' <summary>
    ''' A fresh random folder for each instance holds every file a test writes, including the log,
    ''' and Dispose deletes it.
    ''' </summary>
    Private ReadOnly tempDir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly stubLog As String = Path.Combine(tempDir, "stub.log")

    ''' <summary>
    ''' Processes the form starts inherit this process's environment, so they see STUB_LOG too.
    ''' </summary>
    Public Sub New()
        ' the stand-ins report what they were asked to open to this file
        Environment.SetEnvironmentVariable("STUB_LOG", stubLog)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a snapshot because Close removes forms from OpenForms during the loop, and
        ' closing here keeps leftover windows from reaching the next test's Press.
        For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList
            openForm.Close()
        Next
        If savedFolder Is Nothing Then
            ' An absent value is deleted rather than written back; False suppresses the error if
            ' the test already removed it.
            Registry.CurrentUser.DeleteValue(FOLDER_VALUE, False)
        Else
            Registry.CurrentUser.SetValue(FOLDER_VALUE, savedFolder)
        End If
        Registry.SetValue(EXCEL_KEY, "Path", savedExcel)
        Registry.SetValue(WORDPAD_KEY, "", savedWordPad)
        Directory.Delete(tempDir, True)
    End Sub

    ''' <summary>
    ''' Shows a new frmMain, which runs its Load handler as at the program's start.
    ''' </summary>
    Private Function LoadForm() As frmMain
        Dim form As New frmMain
        ' Show raises Load on the first display, so the form reads the registry here.
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Presses a button of the form. Each window it opens is handed to answer, or else read as a
    ''' message box and closed; returns "caption: message" of each message box.
    ''' </summary>
    Private Function Press(ByVal button As Button, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        ' Ticks run on the UI thread, and a modal window's own message loop still dispatches them,
        ' so the handler can act while PerformClick is blocked.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList
                                       If TypeOf openForm Is frmMain Then Continue For
                                       If answer IsNot Nothing Then
                                           answer(openForm)
                                       Else
                                           ' Every unanswered window must have a non-public
                                           ' instance field msgbox_text, or GetField returns
                                           ' Nothing and this line throws.
                                           messages.Add(openForm.Text & ": " & CStr(openForm.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(openForm)))
                                           openForm.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            ' Returns only after the click handler ends, so any modal window it opened has been
            ' closed by the tick handler by then.
            button.PerformClick()
        Finally
            ' Disposing in Finally stops the ticks even if the click throws, so the timer cannot
            ' act on later windows.
            timer.Dispose()
        End Try
        Return messages
    End Function

    <Fact>
    Public Sub Load_StoresTheProgramFolderWhenNoneIsStored_ThenShowsTheStoredFolder()
        ' False avoids an error when no folder is stored, which is the first-run case.
        Registry.CurrentUser.DeleteValue(FOLDER_VALUE, False)
        Dim form As frmMain = LoadForm()
        Assert.Equal(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), form.tbSpreadsheet.Text)
        Assert.Equal(form.tbSpreadsheet.Text, Registry.CurrentUser.GetValue(FOLDER_VALUE))

        Registry.CurrentUser.SetValue(FOLDER_VALUE, tempDir)
        Assert.Equal(tempDir, LoadForm().tbSpreadsheet.Text)
    End Sub

    <Fact>
    Public Sub ChooseFolder_StoresAndShowsTheChosenFolder_ForTheNextLoadToo_AndCancelKeepsIt()
        Dim form As frmMain = LoadForm()
        Press(form.btrnDirectory, Sub(dialog)
                                      form.FolderBrowserDialog1.SelectedPath = tempDir
                                      dialog.AcceptButton.PerformClick()
                                  End Sub)
        Assert.Equal(tempDir, form.tbSpreadsheet.Text)
        ' A new form reads the folder only from the registry, so this proves the chosen folder was
        ' stored.
        Assert.Equal(tempDir, LoadForm().tbSpreadsheet.Text)

        ' Cancel keeps the stored folder
        Press(form.btrnDirectory, Sub(dialog) dialog.CancelButton.PerformClick())
        Assert.Equal(tempDir, form.tbSpreadsheet.Text)
        Assert.Equal(tempDir, Registry.CurrentUser.GetValue(FOLDER_VALUE))
    End Sub

    <Fact>
    Public Sub CloseWindow_OpensTheSpreadsheetInExcel_StoresItsFolder_AndCloses()
        Dim strSheetPath As String = Path.Combine(tempDir, "Diabetes Charting Made Simple - Production.xls")
        File.WriteAllText(strSheetPath, "")
        Dim form As frmMain = LoadForm()
        form.tbSpreadsheet.Text = tempDir
        Assert.Equal({"Opening your spreadsheet: Opening your spreadsheet."}, Press(form.btnClose))
        Assert.Equal("Excel stand-in: opening " & strSheetPath, File.ReadAllText(stubLog).Trim)
        Assert.Equal(tempDir, Registry.CurrentUser.GetValue(FOLDER_VALUE))
        ' Closing a form opened with Show also disposes it.
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub CloseWindow_WithoutSpreadsheetOrExcel_SaysSo_AndClosesAllTheSame()
        Dim form As frmMain = LoadForm()
        form.tbSpreadsheet.Text = tempDir
        Assert.Equal({"Spreadsheet Path Problem: Cannot find spreadsheet at path " & tempDir & "\Diabetes Charting Made Simple - Production.xls"}, Press(form.btnClose))
        Assert.True(form.IsDisposed)

        ' The trailing "/" makes the expected path tempDir & "/Excel.exe", so the form appends
        ' "Excel.exe" as it stands; only this message is expected although the sheet is still
        ' missing.
        Registry.SetValue(EXCEL_KEY, "Path", tempDir & "/")
        form = LoadForm()
        Assert.Equal({"Excel Path Problem: Cannot find Excel at path " & tempDir & "/Excel.exe"}, Press(form.btnClose))
        Assert.True(form.IsDisposed)
        ' No log means neither close launched a program.
        Assert.False(File.Exists(stubLog))
    End Sub

    <Fact>
    Public Sub ReadMe_OpensTheStoredFolder_sReadmeInWordPad()
        File.WriteAllText(Path.Combine(tempDir, "Readme.rtf"), "{\rtf1 Read me.}")
        ' Stored before LoadForm so the form reads this folder at Load.
        Registry.CurrentUser.SetValue(FOLDER_VALUE, tempDir)
        Assert.Empty(Press(LoadForm().brnReadMe))
        Assert.Equal("WordPad stand-in: showing " & tempDir & "/Readme.rtf", File.ReadAllText(stubLog).Trim)
    End Sub

    <Fact>
    Public Sub ReadMe_AppendsThePathToACommandWithoutPlaceholder_AndSaysWhatIsMissing()
        Dim strReadMePath As String = Path.Combine(tempDir, "Readme.rtf")
        File.WriteAllText(strReadMePath, "{\rtf1 Read me.}")
        Registry.CurrentUser.SetValue(FOLDER_VALUE, tempDir)
        Dim form As frmMain = LoadForm()
        ' The command changes after Load yet takes effect, so it is read on each press; a command
        ' ending in " ""%1""" loses that part, and the form must append the path itself.
        Registry.SetValue(WORDPAD_KEY, "", savedWordPad.Replace(" ""%1""", ""))
        Assert.Empty(Press(form.brnReadMe))
        Assert.Equal("WordPad stand-in: showing " & strReadMePath, File.ReadAllText(stubLog).Trim)

        Registry.SetValue(WORDPAD_KEY, "", "")
        Assert.Equal({"ReadMe: Unable to find WordPad"}, Press(form.brnReadMe))

        File.Delete(strReadMePath)
        ' The command is still empty here, yet only the readme message appears, so a missing
        ' readme is reported ahead of a missing program.
        Assert.Equal({"ReadMe: Unable to find readme file at " & tempDir & "\Readme.rtf"}, Press(form.brnReadMe))
    End Sub
End Class
