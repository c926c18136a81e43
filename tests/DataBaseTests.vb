''' <summary>
''' LORBEZO's database manager (DataBaseODBC), driven as a user drives it: opened from the main
''' window's Tools menu, on a local database file and on the relay stand-in's databases
''' (stubs/relaydb, served by the installation's odbc.ini).
''' </summary>
Public Class DataBaseTests
    Private Const Manager As String = "Data[Bb]ase Manager"

    ''' <summary>Runs SQL on an SQLite file with sqlite3 and returns what it prints.</summary>
    Private Shared Function Sql(ByVal file As String, ByVal text As String) As String
        Dim info = New ProcessStartInfo("sqlite3", """" & file & """") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Using p = Process.Start(info)
            p.StandardInput.WriteLine(text)
            p.StandardInput.Close()
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    Private Shared Sub OpenManager(ByVal inst As Installation, ByVal project As String)
        inst.Start("LORBEZO.exe")
        Assert.True(Installation.WaitForWindow("LORBEZO - Station1 - Local Mode - " & project, 60000))
        LorbezoTests.ClickIn("LORBEZO - ", 375, 15)     ' Tools
        LorbezoTests.ClickIn("LORBEZO - ", 465, 105)    ' Database Manager ...
        Assert.True(Installation.WaitForWindow("DataBase Manager"))
    End Sub

    ''' <summary>View > Distance Protection Settings > Setting Group group > the function-th item, by keyboard.</summary>
    Private Shared Sub ShowSettings(ByVal group As Integer, ByVal func As Integer)
        LorbezoTests.ClickIn(Manager, 80, 14)
        LorbezoTests.XDo("key --delay 400 Down Right" & String.Concat(Enumerable.Repeat(" Down", group - 1)) & " Right" &
                         String.Concat(Enumerable.Repeat(" Down", func - 1)) & " Return")
    End Sub

    <Fact>
    Public Sub ALocalDatabaseIsOpenedItsTablesListedAndOneShownAndEdited()
        Using inst As New Installation()
            Dim db = Path.Combine(inst.Folder, "Station.mdb")
            Sql(db, "CREATE TABLE Feeders (Name TEXT PRIMARY KEY, Voltage INTEGER, Breaker TEXT, Remark TEXT);" &
                    "CREATE TABLE Notes (Note TEXT);" &
                    "CREATE TABLE Stations (Id INTEGER PRIMARY KEY, Name TEXT, Place TEXT, Owner TEXT);" &
                    "INSERT INTO Feeders VALUES ('F1', 110, 'Q0', 'north'), ('F2', 20, 'Q1', 'south');")
            OpenManager(inst, "")
            LorbezoTests.ClickIn(Manager, 30, 14)       ' File
            LorbezoTests.ClickIn(Manager, 154, 62)      ' Open Local Access Database
            Assert.True(Installation.WaitForWindow("Open"))
            LorbezoTests.XDo("type --delay 30 " & db)
            LorbezoTests.XDo("key Return")
            Assert.True(Installation.WaitForWindow(db))  ' the file is the source
            LorbezoTests.ClickIn(Manager, 767, 42)      ' table list: Feeders, Notes, Stations
            LorbezoTests.ClickIn(Manager, 634, 86)      ' Notes, of one column, is shown without an error
            Assert.False(Installation.WaitForWindow("DAP 640", 5000))
            LorbezoTests.ClickIn(Manager, 767, 42)
            LorbezoTests.ClickIn(Manager, 634, 66)      ' Feeders
            LorbezoTests.ClickIn(Manager, 221, 92)      ' F1's Remark
            LorbezoTests.ClickIn(Manager, 221, 92)
            LorbezoTests.XDo("key ctrl+a")
            LorbezoTests.XDo("type --delay 50 east")
            LorbezoTests.XDo("key Return")
            LorbezoTests.ClickIn(Manager, 30, 14)       ' File
            LorbezoTests.ClickIn(Manager, 104, 84)      ' Save Database
            Assert.True(LorbezoTests.WaitFor(Function() Sql(db, "SELECT Remark FROM Feeders ORDER BY Name;") = "east" & vbLf & "south"))
            ' F1 is in the first row, the one the navigator shows as 1
            LorbezoTests.XDo("key Return")              ' "Database Table saved !"
            LorbezoTests.ClickIn(Manager, 114, 92)      ' F1's Voltage
            LorbezoTests.ClickIn(Manager, 864, 44)      ' search text
            LorbezoTests.XDo("type --delay 50 F1")
            LorbezoTests.ClickIn(Manager, 985, 42)      ' the tool bar's overflow
            LorbezoTests.ClickIn(Manager, 961, 73)      ' Search
            Assert.True(Installation.WaitForWindow("Cancel"))  ' "Search item found !" (OK, Cancel)
        End Using
    End Sub

    <Fact>
    Public Sub ASettingGroupMenuLoadsThatFunctionsSettingsOfTheGroupFromTheRelay()
        Using inst As New Installation()
            Dim dir = inst.InstalledDir
            Directory.CreateDirectory(Path.Combine(dir, "Project", "Alpha", "REL670_1"))
            File.WriteAllText(Path.Combine(dir, "ProjectFiles", "ProjectList.txt"), "Alpha" & vbCrLf)
            File.WriteAllText(Path.Combine(dir, "ProjectFiles", "Alpha.dap"), "REL670_1" & vbCrLf)
            File.WriteAllText(Path.Combine(dir, "Project", "Alpha", "Prj.txt"), "ProjectName=Alpha" & vbCrLf & "AdditionalText=" & vbCrLf & "CheckedItem=0" & vbCrLf)
            File.WriteAllText(Path.Combine(dir, "Project", "Alpha", "REL670_1", "Tml.txt"),
                "TerminalName=REL670_1" & vbCrLf & "TerminalType=REL670" & vbCrLf & "RelayVersion=1.2" & vbCrLf & "IpAddress=127.0.0.1" & vbCrLf)
            LorbezoTests.RegSet(inst, "ProjectName", "Alpha")
            LorbezoTests.RegSet(inst, "ProjectPath", dir & "\Project\Alpha")
            LorbezoTests.RegSet(inst, "ProjectFilePath", dir & "\ProjectFiles\Alpha.dap")
            OpenManager(inst, "Alpha")

            ShowSettings(2, 3)                          ' no relay chosen yet: the relay list is filled
            Assert.True(Installation.WaitForWindow("DAP 640"))
            LorbezoTests.XDo("key Return")
            LorbezoTests.ClickIn(Manager, 415, 42)      ' relay list
            LorbezoTests.ClickIn(Manager, 294, 66)      ' REL670_1
            ShowSettings(2, 3)                          ' Setting Group 2, Distance Zone 3
            Assert.True(Installation.WaitForWindow("Database Manager - Object Name: REL670_1 - Distance Protection Function: Distance Zone 3"))

            ' Zone 3's X1 is 40 in group 1 and 44 in group 2 (stubs/relaydb/VARDATA.sql): the search finds it.
            LorbezoTests.ClickIn(Manager, 864, 44)      ' search text
            LorbezoTests.XDo("type --delay 50 44.00")
            LorbezoTests.ClickIn(Manager, 985, 42)      ' the tool bar's overflow
            LorbezoTests.ClickIn(Manager, 961, 73)      ' Search
            Assert.True(Installation.WaitForWindow("Cancel"))  ' "Search item found !" (OK, Cancel)
        End Using
    End Sub
End Class
