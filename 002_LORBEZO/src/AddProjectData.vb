Public Class AddProjectData
    ' This event handler loads data into fields of dialogbox
    Private Sub AddProjectData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ProjectName As String
        Dim Text As String

        ' Needs a focused item in the main list, or FocusedItem is Nothing and this line throws.
        ProjectName = frmMain.ListView_ProjectList.FocusedItem.Text
        ' The project list's second column, SubItems(1), holds the project's additional text.
        Text = frmMain.ListView_ProjectList.FocusedItem.SubItems(1).Text

        TextBox_PrjName.Text = ProjectName
        TextBox_AdditionalText.Text = Text
    End Sub

    ' This event handler renames Project data
    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Dim PrjName As String
        Dim PrjList As String
        Dim PrjPath As String
        Dim PrjFilePath As String
        Dim Path As String
        Dim regsubkey As String = "HKEY_LOCAL_MACHINE\Software\DRAVEVIO\Panorama\Sms\LORBEZO"
        Dim Result As Object

        ' get current project name, Project path  and project file path
        PrjFilePath = My.Computer.Registry.GetValue(regsubkey, "ProjectFilePath", Nothing)
        PrjPath = My.Computer.Registry.GetValue(regsubkey, "ProjectPath", Nothing)
        PrjName = My.Computer.Registry.GetValue(regsubkey, "ProjectName", Nothing)

        'project file and path exists?
        If My.Computer.FileSystem.FileExists(PrjFilePath) = True And My.Computer.FileSystem.DirectoryExists(PrjPath) = True Then

            ' rename project file and project directory, unless only the additional text changes
            If TextBox_PrjName.Text <> PrjName Then
                My.Computer.FileSystem.RenameFile(PrjFilePath, TextBox_PrjName.Text & ".dap")
                My.Computer.FileSystem.RenameDirectory(PrjPath, TextBox_PrjName.Text)
            End If

            ' update registry data
            My.Computer.Registry.SetValue(regsubkey, "ProjectFilePath", PublicDeclarations.InstalledDir & "\ProjectFiles\" & TextBox_PrjName.Text & ".dap")
            My.Computer.Registry.SetValue(regsubkey, "ProjectName", TextBox_PrjName.Text)
            PrjPath = PublicDeclarations.InstalledDir & "\Project\" & PrjName
            My.Computer.Registry.SetValue(regsubkey, "ProjectPath", PublicDeclarations.InstalledDir & "\Project\" & TextBox_PrjName.Text)
            My.Computer.Registry.SetValue(regsubkey, "ProjectPathSms", PublicDeclarations.InstalledDir & "\Sms\" & TextBox_PrjName.Text)
        Else
            MsgBox(PrjFilePath & " does not exists ", MsgBoxStyle.Exclamation, "DAP 640")
            Dispose()
            Exit Sub
        End If

        ' Rename Project data file
        If My.Computer.FileSystem.FileExists(PublicDeclarations.InstalledDir & "\Project\" & TextBox_PrjName.Text & "\Prj.txt") Then
            ' Lines are appended below, so the old file is deleted first to keep the lines from
            ' piling up.
            My.Computer.FileSystem.DeleteFile(PublicDeclarations.InstalledDir & "\Project\" & TextBox_PrjName.Text & "\Prj.txt")
        End If
        PrjPath = PublicDeclarations.InstalledDir & "\Project\" & TextBox_PrjName.Text & "\Prj.txt"
        My.Computer.FileSystem.WriteAllText(PrjPath, "ProjectName" & "=" & TextBox_PrjName.Text & vbLf, True)
        My.Computer.FileSystem.WriteAllText(PrjPath, "AdditionalText" & "=" & TextBox_AdditionalText.Text & vbLf, True)

        ' Change project name in ProjectList.txt
        PrjName = frmMain.ListView_ProjectList.FocusedItem.Text
        PrjFilePath = PublicDeclarations.InstalledDir & "\ProjectFiles\ProjectList.txt"
        PrjList = My.Computer.FileSystem.ReadAllText(PrjFilePath)
        ' If the old name is missing, the dialog closes here, but the file, folder and registry
        ' are already renamed.
        If InStr(PrjList, PrjName) <> 0 Then
            ' only the project's own line, not other projects whose names contain the old one
            PrjList = Join(Array.ConvertAll(Split(PrjList, vbCrLf), Function(Line) If(Line = PrjName, TextBox_PrjName.Text, Line)), vbCrLf)
            My.Computer.FileSystem.WriteAllText(PrjFilePath, PrjList, False)
        Else
            Dispose()
            Exit Sub
        End If

        ' read project file
        PrjFilePath = PublicDeclarations.InstalledDir & "\ProjectFiles\" & TextBox_PrjName.Text & ".dap"
        If My.Computer.FileSystem.FileExists(PrjFilePath) Then
            PrjList = My.Computer.FileSystem.ReadAllText(PrjFilePath, System.Text.Encoding.ASCII)
        Else
            Dispose()
            Exit Sub
        End If

        PrjPath = PublicDeclarations.InstalledDir & "\Project\" & TextBox_PrjName.Text

        Dim i As Integer
        Dim PathArray() As String
        ' Each line names a terminal folder. The lines end with CR LF (PrintLine), so "A\r\nB\r\n"
        ' splits into three parts, the last empty, which is why the loop stops at Length - 2.
        PathArray = Split(PrjList, vbCrLf)
        Result = PublicDeclarations.SkipCharacter("", PrjList, True)
        ' Any result other than "OK" closes the dialog without a message.
        If Result <> "OK" Then
            Dispose()
            Exit Sub
        End If

        Path = ""
        Dim Ret As String = ""
        Dim txtData As String = ""
        For i = 0 To PathArray.Length - 2
            txtData = PrjPath & "\" & PathArray(i) & "\Tml.txt"
            Result = PublicDeclarations.ReadFile(txtData, "=", "DownloadPath", Path, "Text")
            If Result <> "OK" Then
                Dispose()
                Exit Sub
            End If

            ' InStr returns the match position, so any nonzero value counts as True.
            If InStr(Path, PrjName) Then
                PrjList = My.Computer.FileSystem.ReadAllText(txtData)
                If InStr(PrjList, PrjName) <> 0 Then
                    ' only the project's folder in DownloadPath, not a relay name that contains the old name
                    PrjList = Replace(PrjList, "DownloadPath=" & Path, "DownloadPath=" & Replace(Path, PublicDeclarations.InstalledDir & "\Project\" & PrjName & "\", PrjPath & "\"))
                    My.Computer.FileSystem.WriteAllText(txtData, PrjList, False)
                End If
            End If
        Next

        ' update ProjectList
        frmMain.ListView_ProjectList.Items.Clear()
        Result = frmMain.ReadProjectListFile()
        If Result <> "OK" Then
            MsgBox(Result, MsgBoxStyle.Critical, "DAP 640")
            Dispose()
        End If


        Dispose()
    End Sub

    ' This event handler declines rename Project data
    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Dispose()
    End Sub
End Class
