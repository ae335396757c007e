' Keeps one SQL Server Compact connection and sets up the tournament database behind it.
' OpenDataBase checks for the data file, opens conDatabase, creates the tables when the file was
' missing and adds a column to tblGroups. FillData then loads rows from XML configuration files on
' that open connection, and GetRegisterTeamName reads names back. Every command runs on
' conDatabase, so connectDataBase(True) must have succeeded first. While loading, FillData updates
' the setup label on frmMain and pumps the message loop so the form keeps repainting.
Imports System.Data.SqlServerCe
Imports System.Windows.Forms


Public Class cls_Database

    ''' <summary>
    ''' Shared by every command in this class; it stays Nothing until connectDataBase(True) assigns
    ''' it, and connectDataBase(False) closes it.
    ''' </summary>
    Public conDatabase As SqlCeConnection

    Private Function existsDataBase() As Boolean

        If System.IO.File.Exists(sAppPath & "\Data\dbmySoccer.sdf") = True Then

            existsDataBase = True

        Else

            existsDataBase = False

        End If

    End Function

    Public ReadOnly Property NewGUID As String

        Get

            Dim newID As OpenNETCF.GuidEx

            newID = OpenNETCF.GuidEx.NewGuid

            Return newID.ToString

        End Get

    End Property

    ''' <summary>
    ''' Runs on every open. Any error, such as the column already existing, is caught and turned
    ''' into False, so calling it again leaves the table unchanged. On a freshly created database it
    ''' adds fldQuerPoints, which the CREATE TABLE for tblGroups lacks.
    ''' </summary>
    Private Function alterWM2006Table() As Boolean
        Dim comm As New SqlCeCommand("ALTER TABLE tblGroups ADD fldQuerPoints int DEFAULT 0", conDatabase)
        Try
            comm.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' With True it opens a new connection to the data file and returns True, or False on a
    ''' SqlCeException; other exception types propagate. With False it closes conDatabase,
    ''' swallowing any error, and returns the default False.
    ''' </summary>
    Private Function connectDataBase(ByVal boolStatus As Boolean) As Boolean

        If boolStatus = True Then

            Dim dbConnection As String
            Try
                dbConnection = "Data Source = " & sAppPath & "\Data\dbmySoccer.sdf; password = YOUR_DB_PASSWORD"

                conDatabase = New SqlCeConnection
                conDatabase.ConnectionString = dbConnection
                conDatabase.Open()
                connectDataBase = True

            Catch ex As System.Data.SqlServerCe.SqlCeException

                connectDataBase = False

            End Try

        ElseIf boolStatus = False Then

            Try

                conDatabase.Close()

            Catch ex As Exception
            End Try

        End If

    End Function

    ''' <summary>
    ''' Opens the database, first creating a missing file with its tables. Returns True when the
    ''' database is new and still has to be filled.
    ''' </summary>
    Public Function OpenDataBase() As Boolean
        ' Existence is tested before connecting, so boolNew records whether the file was there at
        ' the start, and the tables are created only in that case.
        Dim boolNew As Boolean = Not existsDataBase()
        connectDataBase(True)
        If boolNew Then
            ' The ten statements run without a Try, so a failing one stops the loop and propagates
            ' to the caller, leaving the later tables uncreated.
            For Each Sql As String In New String() { _
                "CREATE TABLE tblCupInfo (fldCupID nvarchar(20), fldLangID nvarchar(5), fldCupTitle nvarchar(100), fldCupCountry nvarchar(100), fldCupStartDate datetime, fldCupEndDate datetime, fldCupWinner nvarchar(100), fldCupSecond nvarchar(100), fldCupThird nvarchar(100), PRIMARY KEY (fldCupID, fldLangID))", _
                "CREATE TABLE tblTeams (fldLangID nvarchar(5), fldTeamID nvarchar(20), fldTeamName nvarchar(100), PRIMARY KEY (fldLangID, fldTeamID))", _
                "CREATE TABLE tblStadiums (fldLangID nvarchar(5), fldCity nvarchar(100), fldName nvarchar(100), fldCapacity int, PRIMARY KEY (fldLangID, fldName))", _
                "CREATE TABLE tblGroups (fldYearID nvarchar(20), fldGroupID nvarchar(5), fldGroupNumber nvarchar(5), fldTeamID nvarchar(20), fldGameCount int, fldGroupRank int, fldPoints int, fldWon int, fldDrawn int, fldLost int, fldGoalsShot int, fldGoalsGot int, PRIMARY KEY (fldYearID, fldGroupNumber))", _
                "CREATE TABLE tblGames (fldYearID nvarchar(20), fldGameID int, fldGameType nvarchar(10), fldGameDate datetime, fldGameStadium nvarchar(100), fldTeam1Type nvarchar(20), fldTeam2Type nvarchar(20), fldTeam1ID nvarchar(20), fldTeam2ID nvarchar(20), fldTeam1Goals int, fldTeam2Goals int, fldTeam1GoalScorer nvarchar(255), fldTeam2GoalScorer nvarchar(255), fldAddInfo nvarchar(255), fldReadOnly int, PRIMARY KEY (fldYearID, fldGameID))", _
                "CREATE TABLE tblRegisters (fldCupID nvarchar(20), fldLangID nvarchar(5), fldRegisterID int, fldRegisterName nvarchar(100), fldRegisterTag nvarchar(20), fldRegisterBarType bit, PRIMARY KEY (fldCupID, fldLangID, fldRegisterID))", _
                "CREATE TABLE tblShortCuts (fldCupID nvarchar(20), fldLangID nvarchar(5), fldRegisterID int, fldShortCutName nvarchar(255), fldShortCutTag nvarchar(20), fldShortCutSort int, PRIMARY KEY (fldCupID, fldLangID, fldRegisterID, fldShortCutTag))", _
                "CREATE TABLE tblToss (fldYearID nvarchar(20), fldGroupID nvarchar(5), fldGroupNumber nvarchar(5), fldTeamID nvarchar(20), fldCalcRank int, fldGroupRank int)", _
                "CREATE TABLE tblTipp (fldYearID nvarchar(20), fldName nvarchar(100), fldGameID int, fldTeam1Tipp int, fldTeam2Tipp int, fldPoints int, PRIMARY KEY (fldYearID, fldName, fldGameID))", _
                "CREATE TABLE tblTippSettings (fldYearID nvarchar(20), fldName nvarchar(100), fldPtsMatch int, fldPtsDiff int, PRIMARY KEY (fldYearID, fldName))"}
                Dim comm As New SqlCeCommand(Sql, conDatabase)
                comm.ExecuteNonQuery()
            Next
        End If
        alterWM2006Table()
        Return boolNew
    End Function

    ''' <summary>
    ''' Rows read from ConfFile arrive as new rows, and ImportRow keeps that state, so each
    ''' adapter.Update below inserts them. A ".Ccfg" file loads the tournament; any other file loads
    ''' registers and shortcuts. Returns False when the file cannot be read or rows fail to save.
    ''' </summary>
    Public Function FillData(ByVal ConfFile As String) As Boolean
        ' Lets the form repaint before the long load; the same call follows each change to the
        ' progress label.
        System.Windows.Forms.Application.DoEvents()
        Dim adapter As SqlCeDataAdapter
        Dim builder As SqlCeCommandBuilder
        Dim command As New SqlCeCommand
        Dim dtbDataset As DataSet
        Dim dataset As New DataSet
        Dim r As DataRow
        Dim boolSaved As Boolean = True

        Try
            ' A missing or malformed file returns False before the database is touched. Each XML
            ' table becomes a table in dataset, and the branches below look it up by name.
            dataset.ReadXml(ConfFile)
        Catch ex As Exception
            Return False
        End Try

        ' The extension test is case-sensitive, so a name ending in ".ccfg" takes the registers
        ' branch.
        If ConfFile.EndsWith(".Ccfg") = True Then

            Dim Sql As String

            ' The trailing dots run one, two, three, four and back to one as the sections finish.
            frmMain.lblSetupInf.Text = clsLang.getMessage("lbl_SetupInf") & " ."
            System.Windows.Forms.Application.DoEvents()

            Sql = "SELECT * FROM tblCupInfo"
            adapter = New SqlCeDataAdapter(Sql, conDatabase)
            dtbDataset = New DataSet

            ' Fill runs outside any Try, so a database error here leaves FillData by exception
            ' instead of returning False. Filling gives the target table the database's columns,
            ' and ImportRow copies only values whose column names match.
            adapter.Fill(dtbDataset, "tblCupInfo")

            ' The builder is never read again, but it must exist, because it supplies the INSERT
            ' command that adapter.Update uses.
            builder = New SqlCeCommandBuilder(adapter)

            Try

                ' If the XML has no tblCupInfo table, Tables.Item returns Nothing and the loop
                ' throws. The outer Catch only disposes the adapter, so the section is skipped
                ' without setting boolSaved to False.
                For Each r In dataset.Tables.Item("tblCupInfo").Rows

                    dtbDataset.Tables(0).ImportRow(r)

                Next

                Try

                    ' Update stops at the first failing row, such as a duplicate key. Rows sent
                    ' before it stay stored, since no transaction wraps the call.
                    adapter.Update(dtbDataset.Tables(0))

                Catch ex As Exception
                    boolSaved = False
                End Try

                adapter.Dispose()

            Catch ex As Exception
                adapter.Dispose()
            End Try

            frmMain.lblSetupInf.Text = clsLang.getMessage("lbl_SetupInf") & " .."
            System.Windows.Forms.Application.DoEvents()

            Try

                ' Teams and stadiums are inserted one row at a time. Each insert's empty Catch
                ' drops only that row, such as a duplicate (fldLangID, fldTeamID) key, and
                ' boolSaved is left unchanged.
                For Each r In dataset.Tables.Item("tblTeams").Rows

                    Sql = "INSERT INTO tblTeams (fldLangID, fldTeamID, fldTeamName) VALUES (@LangID, @TeamID, @TeamName)"

                    command = New SqlCeCommand(Sql, conDatabase)
                    ' CStr throws on a DBNull key, and the outer Catch then skips all remaining
                    ' teams. ToString instead turns a missing fldTeamName into an empty string.
                    command.Parameters.AddWithValue("@LangID", CStr(r.Item("fldLangID")))
                    command.Parameters.AddWithValue("@TeamID", CStr(r.Item("fldTeamID")))
                    command.Parameters.AddWithValue("@TeamName", r.Item("fldTeamName").ToString)

                    Try

                        command.ExecuteNonQuery()

                    Catch ex As Exception

                    End Try
                    command.Dispose()

                Next

            Catch ex As Exception

            End Try

            frmMain.lblSetupInf.Text = clsLang.getMessage("lbl_SetupInf") & " ..."
            System.Windows.Forms.Application.DoEvents()

            Try

                For Each r In dataset.Tables.Item("tblStadiums").Rows

                    Sql = "INSERT INTO tblStadiums (fldLangID, fldCity, fldName, fldCapacity) VALUES (@LangID, @City, @Name, @Capacity)"

                    command = New SqlCeCommand(Sql, conDatabase)
                    command.Parameters.AddWithValue("@LangID", r.Item("fldLangID").ToString)
                    command.Parameters.AddWithValue("@City", r.Item("fldCity").ToString)
                    command.Parameters.AddWithValue("@Name", r.Item("fldName").ToString)
                    command.Parameters.AddWithValue("@Capacity", CStr(r.Item("fldCapacity")))

                    Try

                        command.ExecuteNonQuery()

                    Catch ex As Exception

                    End Try
                    command.Dispose()

                Next

            Catch ex As Exception

            End Try

            frmMain.lblSetupInf.Text = clsLang.getMessage("lbl_SetupInf") & " ...."
            System.Windows.Forms.Application.DoEvents()

            ' Groups and games must be stored before the tblTeamConfig loop, because its UPDATE
            ' statements change these rows.
            Sql = "SELECT * FROM tblGroups"
            adapter = New SqlCeDataAdapter(Sql, conDatabase)
            System.Windows.Forms.Application.DoEvents()
            dtbDataset = New DataSet

            adapter.Fill(dtbDataset, "tblGroups")

            builder = New SqlCeCommandBuilder(adapter)

            Try

                For Each r In dataset.Tables.Item("tblGroups").Rows

                    System.Windows.Forms.Application.DoEvents()
                    dtbDataset.Tables(0).ImportRow(r)

                Next

                Try

                    adapter.Update(dtbDataset.Tables(0))

                Catch ex As Exception
                    boolSaved = False
                End Try

                adapter.Dispose()

            Catch ex As Exception
                adapter.Dispose()
            End Try

            frmMain.lblSetupInf.Text = clsLang.getMessage("lbl_SetupInf") & " ."
            System.Windows.Forms.Application.DoEvents()

            Sql = "SELECT * FROM tblGames"
            adapter = New SqlCeDataAdapter(Sql, conDatabase)
            System.Windows.Forms.Application.DoEvents()
            dtbDataset = New DataSet

            adapter.Fill(dtbDataset, "tblGames")

            builder = New SqlCeCommandBuilder(adapter)

            Try

                For Each r In dataset.Tables.Item("tblGames").Rows

                    System.Windows.Forms.Application.DoEvents()
                    dtbDataset.Tables(0).ImportRow(r)

                Next

                Try

                    adapter.Update(dtbDataset.Tables(0))

                Catch ex As Exception
                    boolSaved = False
                End Try

                adapter.Dispose()

            Catch ex As Exception

                adapter.Dispose()
                MessageBox.Show(ex.Message)

            End Try

            Try

                ' Each config row gives its team to the group slot whose fldGroupNumber equals
                ' fldGroupID, and to the games of that cup whose team type equals the same ID. For
                ' example, fldGroupID "A1" with fldTeamID "T07" writes T07 into slot A1 and into
                ' each game whose fldTeam1Type or fldTeam2Type is A1.
                For Each r In dataset.Tables.Item("tblTeamConfig").Rows

                    Sql = "UPDATE tblGroups SET fldTeamID = @TeamID WHERE fldYearID = @CupID"
                    Sql &= " AND fldGroupNumber = @GroupID"

                    command = New SqlCeCommand(Sql, conDatabase)
                    command.Parameters.AddWithValue("@TeamID", CStr(r.Item("fldTeamID")))
                    command.Parameters.AddWithValue("@CupID", CStr(r.Item("fldCupID")))
                    command.Parameters.AddWithValue("@GroupID", CStr(r.Item("fldGroupID")))

                    command.ExecuteNonQuery()

                    ' Only the text changes; both game updates reuse the three parameters added
                    ' above.
                    Sql = "UPDATE tblGames SET fldTeam1ID = @TeamID WHERE fldTeam1Type = @GroupID"
                    Sql &= " AND fldYearID = @CupID"
                    command.CommandText = Sql

                    command.ExecuteNonQuery()

                    Sql = "UPDATE tblGames SET fldTeam2ID = @TeamID WHERE fldTeam2Type = @GroupID"
                    Sql &= " AND fldYearID = @CupID"
                    command.CommandText = Sql

                    command.ExecuteNonQuery()

                Next

            Catch ex As Exception
                ' A failing update, a missing tblTeamConfig table or a DBNull value ends the loop
                ' and marks the load unsaved. Updates that already ran remain.
                boolSaved = False
            End Try

        Else
            frmMain.lblSetupInf.Text = clsLang.getMessage("lbl_SetupInf") & " .."
            System.Windows.Forms.Application.DoEvents()

            Dim Sql As String = "SELECT * FROM tblRegisters"
            adapter = New SqlCeDataAdapter(Sql, conDatabase)
            dtbDataset = New DataSet

            adapter.Fill(dtbDataset, "tblRegisters")

            builder = New SqlCeCommandBuilder(adapter)

            Try

                For Each r In dataset.Tables.Item("tblRegisters").Rows

                    dtbDataset.Tables(0).ImportRow(r)

                Next

                Try

                    adapter.Update(dtbDataset.Tables(0))

                Catch ex As Exception
                    boolSaved = False
                End Try

                adapter.Dispose()

            Catch ex As Exception
                adapter.Dispose()
            End Try

            frmMain.lblSetupInf.Text = clsLang.getMessage("lbl_SetupInf") & " ..."
            System.Windows.Forms.Application.DoEvents()

            Sql = "SELECT * FROM tblShortCuts"
            adapter = New SqlCeDataAdapter(Sql, conDatabase)
            dtbDataset = New DataSet

            adapter.Fill(dtbDataset, "tblShortCuts")

            builder = New SqlCeCommandBuilder(adapter)

            Dim tmpLangID As String = LanguageID

            Try

                ' Unlike registers, shortcuts are filtered to the current LanguageID, which is
                ' built into the filter as a quoted literal.
                For Each r In dataset.Tables.Item("tblShortCuts").Select("fldLangID = '" & LanguageID & "'")

                    Try

                        ' The tag is converted to Boolean. A nonzero numeric tag such as "4" is
                        ' True and takes its caption from GetRegisterCaption. "0" is False, and a
                        ' non-numeric tag throws into the empty Catch, so both keep the name from
                        ' the file.
                        If r.Item("fldShortCutTag") Then

                            r.Item("fldShortCutName") = GetRegisterCaption(r.Item("fldCupID"), r.Item("fldShortCutTag"))

                        End If

                    Catch ex As Exception

                    End Try

                    dtbDataset.Tables(0).ImportRow(r)

                Next

                Try

                    adapter.Update(dtbDataset.Tables(0))

                Catch ex As Exception
                    boolSaved = False
                End Try

                adapter.Dispose()

            Catch ex As Exception
                adapter.Dispose()
            End Try

        End If

        ' False only when an adapter Update or the team-config loop fails; dropped single rows and
        ' skipped sections leave it True.
        Return boolSaved

    End Function

    ''' <summary>
    ''' Returns the team name for the current language. When no row matches, the first letter of the
    ''' ID picks the winner, runner-up or loser label, and the rest names a match or a group.
    ''' </summary>
    Public Function GetRegisterTeamName(ByVal TeamID As String, Optional ByVal ShortName As Boolean = False) As String

        Dim Sql As String = "SELECT fldTeamName FROM tblTeams WHERE fldTeamID = @TeamID AND fldLangID = @LangID"

        Dim comm As SqlCeCommand = New SqlCeCommand(Sql, conDatabase)
        comm.Parameters.AddWithValue("@TeamID", TeamID)
        comm.Parameters.AddWithValue("@LangID", LanguageID)
        Dim fGroup As String
        Dim grp As String

        Dim tmp As String

        If Not comm.ExecuteScalar Is Nothing Then

            Return comm.ExecuteScalar.ToString

        Else

            With clsLang

                fGroup = TeamID.Substring(0, 1)
                grp = TeamID.Substring(1, TeamID.Length - 1)

                If fGroup = "S" Then    'ALLE SIEGER :-)

                    tmp = .getMessage("lbl_Winner") & " "

                ElseIf fGroup = "Z" Then    'Allr Zweite

                    tmp = .getMessage("lbl_RunnerUp") & " "

                Else                    'ALLE LOOSER !!! WAH

                    tmp = .getMessage("lbl_Looser") & " "

                End If

                Try

                    ' grp is converted to Boolean. A nonzero number adds the match label, so "S12"
                    ' gives winner, match, 12. A letter throws and the Catch adds the group label,
                    ' so "ZB" gives runner-up, group, B. "0" adds nothing.
                    If grp Then

                        If ShortName = False Then

                            tmp &= .getMessage("lbl_Match") & " " & grp

                        Else
                            tmp &= .getMessage("lbl_MatchShort") & " " & grp

                        End If

                    End If

                Catch ex As Exception

                    If ShortName = False Then

                        tmp &= .getMessage("lbl_Group") & " " & grp

                    Else

                        tmp &= .getMessage("lbl_GroupShort") & " " & grp

                    End If

                End Try


            End With

            Return tmp

        End If

    End Function

End Class
