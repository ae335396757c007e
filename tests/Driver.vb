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
        Dim idle As EventHandler = Nothing
        idle = Sub(s, e)
                   If frmMain Is Nothing OrElse Not frmMain.Visible Then Return
                   RemoveHandler Application.Idle, idle
                   Try
                       steps()
                   Catch ex As Exception
                       If failure Is Nothing Then failure = ex
                   End Try
                   If Not frmMain.IsDisposed Then frmMain.Close()
               End Sub
        AddHandler Application.Idle, idle
        Dim watchdog As New Timer With {.Interval = 120000}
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
                                  If dlg Is Nothing Then Return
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
    ''' Answers the next message box with the button named answer ("OK", "Yes", "No") and keeps its
    ''' text in Messages.
    ''' </summary>
    Public Sub Answer(ByVal answer As String, Optional ByVal thenDo As Action = Nothing)
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  Dim box As Form = OpenForms.LastOrDefault(Function(f) f.GetType.Name = "MessageBoxForm" AndAlso f.Visible)
                                  If box Is Nothing Then Return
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

    Public Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Return CType(owner.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(owner), T)
    End Function

End Module
