Imports System.Data.SqlServerCe
Imports System.Reflection
Imports System.Runtime.ExceptionServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program through its own Sub Main and works its windows as a user does: the steps run
''' once the main window is up, each dialog is handled when it opens, message boxes are answered
''' through their buttons.
''' </summary>
Public Module Driver
    Private failure As Exception
    Public Messages As New List(Of String)
    Private answered As New List(Of Form)

    Public ReadOnly Property AppDir As String
        Get
            Return IO.Path.GetDirectoryName(GetType(frm_Main).Assembly.Location)
        End Get
    End Property

    ''' <summary>
    ''' Runs the program; fresh deletes its database first, as on a new device.
    ''' </summary>
    Public Sub RunProgram(ByVal steps As Action, Optional ByVal fresh As Boolean = False)
        Dim dbFile As String = IO.Path.Combine(AppDir, "Data", "dbmySoccer.sdf")
        If fresh AndAlso IO.File.Exists(dbFile) Then IO.File.Delete(dbFile)
        failure = Nothing
        Messages.Clear()
        wkCurrCup = "WM2010"
        wkTippPlayer = "NOTIPPPLAYER"
        frmMain = Nothing
        frmUpdate = Nothing
        Dim started As New Timer With {.Interval = 50}
        AddHandler started.Tick, Sub()
                                     If frmMain Is Nothing OrElse Not frmMain.Visible OrElse Loading() Then Return
                                     started.Stop()
                                     Try
                                         steps()
                                     Catch ex As Exception
                                         If failure Is Nothing Then failure = ex
                                     End Try
                                     If Not frmMain.IsDisposed Then frmMain.Close()
                                 End Sub
        started.Start()
        Dim watchdog As New Timer With {.Interval = 60000}
        AddHandler watchdog.Tick, Sub()
                                      watchdog.Stop()
                                      failure = New TimeoutException("a window was left open: " & String.Join(", ", OpenForms.Select(Function(f) f.GetType.Name)))
                                      For Each f As Form In OpenForms.Reverse
                                          f.Close()
                                      Next
                                  End Sub
        watchdog.Start()
        modMain.Main()
        watchdog.Stop()
        clsDBase.conDatabase.Close()
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' True while a form's Load is still running (its DoEvents calls let the polls tick).
    ''' </summary>
    Private Function Loading() As Boolean
        Return New Diagnostics.StackTrace().GetFrames().Any(Function(f) f.GetMethod.Name = "OnLoad")
    End Function

    Public Function OpenForms() As Form()
        Return Application.OpenForms.Cast(Of Form).ToArray
    End Function

    ''' <summary>
    ''' Handles the next window of type T once it is shown (ShowDialog blocks the step that opens it).
    ''' </summary>
    Public Sub OnDialog(Of T As Form)(ByVal handle As Action(Of T))
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  Dim dlg As T = OpenForms.OfType(Of T).LastOrDefault(Function(f) f.Visible)
                                  If dlg Is Nothing OrElse Loading() Then Return
                                  poll.Stop()
                                  Try
                                      handle(dlg)
                                  Catch ex As Exception
                                      If failure Is Nothing Then failure = ex
                                      dlg.Close()
                                  End Try
                              End Sub
        poll.Start()
    End Sub

    ''' <summary>
    ''' Runs the action once the open dialog has handled what the last step started.
    ''' </summary>
    Public Sub Later(ByVal action As Action)
        Dim wait As New Timer With {.Interval = 200}
        AddHandler wait.Tick, Sub()
                                  wait.Stop()
                                  Try
                                      action()
                                  Catch ex As Exception
                                      If failure Is Nothing Then failure = ex
                                      For Each f As Form In OpenForms.Skip(1).Reverse
                                          f.Close()
                                      Next
                                  End Try
                              End Sub
        wait.Start()
    End Sub

    ''' <summary>
    ''' Answers the next message box with the button named answer ("OK", "Yes", "No") and keeps its
    ''' text in Messages.
    ''' </summary>
    Public Sub Answer(ByVal answer As String, Optional ByVal thenDo As Action = Nothing)
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  Dim box As Form = OpenForms.LastOrDefault(Function(f) f.GetType.Name = "MessageBoxForm" AndAlso f.Visible AndAlso Not answered.Contains(f))
                                  If box Is Nothing Then Return
                                  answered.Add(box)
                                  poll.Stop()
                                  Messages.Add(CStr(box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                  If thenDo IsNot Nothing Then thenDo()
                                  box.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = answer).PerformClick()
                              End Sub
        poll.Start()
    End Sub

    ''' <summary>
    ''' First value of a query on the program's own database.
    ''' </summary>
    Public Function Scalar(ByVal sql As String) As Object
        Return New SqlCeCommand(sql, clsDBase.conDatabase).ExecuteScalar
    End Function

    ''' <summary>
    ''' A control of a form (designer members are Friend properties) or a private field.
    ''' </summary>
    Public Function Member(ByVal owner As Object, ByVal name As String) As Object
        Const all As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim p As PropertyInfo = owner.GetType.GetProperty(name, all)
        If p IsNot Nothing Then Return p.GetValue(owner)
        Return owner.GetType.GetField(name, all).GetValue(owner)
    End Function

    ''' <summary>
    ''' A tap on a plain control (label, panel, picture).
    ''' </summary>
    Public Sub Tap(ByVal ctrl As Control)
        ctrl.GetType.GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, New Object() {EventArgs.Empty})
    End Sub

    Private Sub Raise(ByVal owner As Object, ByVal eventName As String, ByVal args As EventArgs)
        Dim handler As [Delegate] = CType(owner.GetType.GetField(eventName & "Event", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner), [Delegate])
        handler.DynamicInvoke(owner, args)
    End Sub

    ''' <summary>
    ''' A tap on a cell of a list row, as the list reports it.
    ''' </summary>
    Public Sub ClickCell(ByVal list As Resco.Controls.AdvancedList.AdvancedList, ByVal rowIndex As Integer, Optional ByVal cellIndex As Integer = 1)
        list.DataRows(rowIndex).Selected = True
        Raise(list, "CellClick", New Resco.Controls.AdvancedList.CellEventArgs(list.DataRows(rowIndex), rowIndex, cellIndex))
    End Sub

    ''' <summary>
    ''' A tap on shortcut number shortcut of register number register in the main window.
    ''' </summary>
    Public Sub TapShortcut(ByVal register As Integer, ByVal shortcut As Integer)
        frmMain.menBar.SelectedIndex = register
        frmMain.menBar.Groups(register).SelectedIndex = shortcut
        Raise(frmMain.menBar, "SelectedShortcutIndexChanged", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Opens the main menu and taps its row.
    ''' </summary>
    Public Sub MainMenu(ByVal row As Integer)
        frmMain.cmdMenu.PerformClick()
        ClickCell(frmMain.advL_MenuSys, row)
    End Sub

    ''' <summary>
    ''' Types a score on the game screen's keypad (-1 clears a side) and saves the game.
    ''' </summary>
    Public Sub EnterResult(ByVal game As Object, ByVal goals1 As Integer, ByVal goals2 As Integer)
        Type(game, Member(game, "lblTeam1Goals"), goals1)
        Type(game, Member(game, "lblTeam2Goals"), goals2)
        CType(Member(game, "cmdSaveGame"), Button).PerformClick()
    End Sub

    Private Function Inside(ByVal ctrl As Control) As IEnumerable(Of Control)
        Return ctrl.Controls.Cast(Of Control).SelectMany(Function(c) Inside(c).Concat({c}))
    End Function

    Public Sub Type(ByVal screen As Object, ByVal goals As Control, ByVal value As Integer)
        Tap(goals)
        If value < 0 Then
            CType(Member(screen, "cmdClear"), Button).PerformClick()
        Else
            For Each digit As Char In CStr(value)
                Inside(CType(Member(screen, "pnlNumBlock"), Control)).OfType(Of Button).First(Function(b) b.Text = digit).PerformClick()
            Next
        End If
        CType(Member(screen, "cmdSave"), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Stores a result the way the game screen hands it to cls_Matches.
    ''' </summary>
    Public Sub Result(ByVal gameID As Integer, ByVal goals1 As Integer, ByVal goals2 As Integer)
        Dim rd As SqlCeDataReader = New SqlCeCommand("SELECT * FROM tblGames WHERE fldYearID = '" & wkCurrCup & "' AND fldGameID = " & gameID, clsDBase.conDatabase).ExecuteReader
        rd.Read()
        Dim gameType As String = rd("fldGameType"), team1 As String = rd("fldTeam1ID"), team2 As String = rd("fldTeam2ID")
        rd.Close()
        clsMatches.UpdateGame(gameType, gameID, team1, goals1, team2, goals2)
    End Sub

    Public Function Rows(ByVal list As Resco.Controls.AdvancedList.AdvancedList, ByVal cell As Integer) As String()
        Return list.DataRows.Cast(Of Resco.Controls.AdvancedList.Row).Select(Function(r) CStr(r(cell))).ToArray
    End Function

End Module
