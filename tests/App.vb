Imports System.Data.SQLite
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program, started once per run through its own Sub Main on a UI thread, in a temporary
''' folder that holds copies of the shipped LOT*.TXT (Lottery.db is made there once and shared).
''' Tests run their steps on that thread with Run; message boxes are read and answered there.
''' </summary>
Friend Module App
    Public Folder As String
    ''' <summary>Texts of the message boxes shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Answers for the next message boxes; an empty queue answers OK, Yes or Cancel.</summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Private main As Form
    Private ReadOnly started As New Object

    ''' <summary>The program's default form instances of the UI thread.</summary>
    Public ReadOnly Property Forms As Global.Lottery.My.MyProject.MyForms
        Get
            Return Global.Lottery.My.MyProject.Forms
        End Get
    End Property

    Private Sub Start()
        SyncLock started
            If main IsNot Nothing Then Return
            Folder = Path.Combine(Path.GetTempPath(), "lottery-" & Guid.NewGuid.ToString("N"))
            Directory.CreateDirectory(Folder)
            For Each f In {"LOT7.TXT", "LOT6.TXT", "LOT5.TXT"}
                File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, f), Path.Combine(Folder, f))
            Next
            Environment.CurrentDirectory = Folder
            ' Trial mode: a registry of this run's own (see tests.runsettings) without a licence.
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\Lottery", False)
            Dim shown As New ManualResetEvent(False)
            Dim ui As New Thread(
                Sub()
                    Dim f As Form = Forms.FrmMain
                    AddHandler f.Shown, Sub()
                                            main = f
                                            Dim answerer As New Windows.Forms.Timer With {.Interval = 50}
                                            AddHandler answerer.Tick, AddressOf Answer
                                            answerer.Start()
                                            shown.Set()
                                        End Sub
                    Global.Lottery.Program.Main()
                End Sub)
            ui.IsBackground = True
            ui.SetApartmentState(ApartmentState.STA)
            ui.Start()
            If Not shown.WaitOne(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("FrmMain did not show")
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs a test's steps on the program's UI thread and rethrows what they throw.
    ''' </summary>
    Public Sub Run(steps As Action)
        Start()
        Dim err As Exception = Nothing
        Dim r = main.BeginInvoke(Sub()
                                     Try
                                         steps()
                                     Catch ex As Exception
                                         err = ex
                                     End Try
                                 End Sub)
        If Not r.AsyncWaitHandle.WaitOne(TimeSpan.FromMinutes(5)) Then Throw New TimeoutException("UI steps hung")
        main.EndInvoke(r)
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>
    ''' Calls open, which shows form modally, runs use once it is shown, then closes it.
    ''' </summary>
    Public Sub Modal(form As Form, open As Action, Optional use As Action = Nothing)
        Dim err As Exception = Nothing
        Dim handler As EventHandler = Nothing
        ' Posted, so it runs inside the dialog's own message loop.
        handler = Sub()
                      RemoveHandler form.Shown, handler
                      form.BeginInvoke(Sub()
                                           Try
                                               If use IsNot Nothing Then use()
                                           Catch ex As Exception
                                               err = ex
                                           Finally
                                               If form.DialogResult = DialogResult.None Then form.Close()
                                           End Try
                                       End Sub)
                  End Sub
        AddHandler form.Shown, handler
        open()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name <> "MessageBoxForm" OrElse f.DialogResult <> DialogResult.None Then Continue For
            Messages.Add(CStr(Field(f, "msgbox_text")))
            If Answers.Count > 0 Then
                f.DialogResult = Answers.Dequeue()
            Else
                Select Case CType(Field(f, "msgbox_buttons"), MessageBoxButtons)
                    Case MessageBoxButtons.YesNo : f.DialogResult = DialogResult.Yes
                    Case MessageBoxButtons.RetryCancel : f.DialogResult = DialogResult.Cancel
                    Case Else : f.DialogResult = DialogResult.OK
                End Select
            End If
        Next
    End Sub

    Private Function Field(o As Object, name As String) As Object
        Return o.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(o)
    End Function

    ''' <summary>The control of form named name.</summary>
    Public Function Ctl(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Raises a control's event as a user's action does, through its On… method.</summary>
    Public Sub Raise(c As Control, evt As String, Optional e As EventArgs = Nothing)
        c.GetType().GetMethod("On" & evt, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public,
            Nothing, {If(e, EventArgs.Empty).GetType()}, Nothing).Invoke(c, {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>Reads Lottery.db: the first column of each row as text; each ? takes a value.</summary>
    Public Function Query(sql As String, ParamArray values() As Object) As List(Of String)
        Start()
        Dim rows As New List(Of String)
        Using con As New SQLiteConnection("Data Source=" & Path.Combine(Folder, "Lottery.db"))
            con.Open()
            Using cmd As New SQLiteCommand(sql, con)
                For Each v In values
                    cmd.Parameters.AddWithValue(Nothing, v)
                Next
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        rows.Add(Convert.ToString(r(0)))
                    End While
                End Using
            End Using
        End Using
        Return rows
    End Function
End Module
