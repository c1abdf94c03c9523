<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test gets its own copy of the data folder and starts the program's main window, logging in
' as User; modal dialogs are answered by Dialogs.
Public MustInherit Class TestData
    Implements IDisposable
    ''' <summary>
    ''' Ends with a slash, since file names are appended to it by plain concatenation.
    ''' </summary>
    Protected ReadOnly Folder As String
    Protected Main As ClinicManager.frmMain

    Protected Sub New(Optional ByVal User As String = "Administrator", Optional ByVal Password As String = "admin")
        ' The date format is set before any data access.
        vLibrary.General.SetDateFormat()
        ' A GUID in the name gives each test its own folder under the temp path.
        Folder = Path.Combine(Path.GetTempPath(), "cm" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Folder)
        ' Every file in the Data folder beside the test assembly is copied, so a test changes only
        ' its own copy.
        For Each f In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data"))
            File.Copy(f, Folder & Path.GetFileName(f))
        Next
        ' Both the library's data path and the ADO server name point at the copy before the main
        ' window opens.
        vLibrary.General.PathData = Folder
        vLibrary.vADO.ServerName = vLibrary.vADO.PathData()
        ' Showing frmMain brings up the login dialog, which this watcher fills in; User and
        ' Password default to Administrator and admin.
        Using New Dialogs(OnDialog:=Sub(f) Login(f, User, Password))
            Main = ClinicManager.My.MyProject.Forms.frmMain
            Main.Show()
        End Using
    End Sub

    ' Fills in and confirms the login dialog
    Protected Shared Sub Login(ByVal f As Form, ByVal User As String, ByVal Password As String)
        Field(Of TextBox)(f, "txtUserID").Text = User
        Field(Of TextBox)(f, "txtPassword").Text = Password
        Click(f, "cmdOK_Click")
        ' A refused login leaves the dialog visible; closing it ends its modal loop so the caller
        ' can go on.
        If f.Visible Then f.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The open forms are copied to a list first, because disposing them changes
        ' Application.OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    Protected Shared Function Scalar(ByVal Sql As String) As Object
        Dim e As String = ""
        ' ExcuteScalar reports failure through e; an empty string means success, and anything else
        ' fails the test with the error text.
        Dim r = vLibrary.vADO.ExcuteScalar(Sql, e)
        Assert.Equal("", e)
        Return r
    End Function

    Protected Shared Sub Exec(ByVal Sql As String)
        ' ExcuteSQL returns its error text, which is empty on success.
        Assert.Equal("", vLibrary.vADO.ExcuteSQL(Sql))
    End Sub

    ' Calls a Private or Friend member of a form, as its own events do
    Protected Shared Function CallOn(ByVal Target As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        ' Takes the first instance method, public or not, with this name and argument count;
        ' argument types are not checked, and First throws when nothing matches.
        Dim m = Target.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).First(Function(x) x.Name = Name AndAlso x.GetParameters().Length = Args.Length)
        Return m.Invoke(Target, Args)
    End Function

    Protected Shared Sub Click(ByVal Target As Object, ByVal Name As String)
        ' Handlers get the target itself as sender and EventArgs.Empty.
        CallOn(Target, Name, Target, EventArgs.Empty)
    End Sub

    Protected Shared Function Field(Of T)(ByVal Target As Object, ByVal Name As String) As T
        Dim f = Target.GetType().GetField(Name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
        If f IsNot Nothing Then Return CType(f.GetValue(Target), T)
        ' Visual Basic compiles controls declared WithEvents to properties, so when no field has
        ' the name, the property is read.
        Return CType(Target.GetType().GetProperty(Name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase).GetValue(Target, Nothing), T)
    End Function
End Class

' Answers the modal windows that a call opens: message boxes with Answer, other dialogs through OnDialog
Public Class Dialogs
    Implements IDisposable
    ''' <summary>
    ''' Text of each message box handled, in order.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes
    Public OnDialog As Action(Of Form)
    ''' <summary>
    ''' Forms already handled or open when the watcher was made; each form is handled at most once.
    ''' </summary>
    Private ReadOnly Seen As New HashSet(Of Form)
    ''' <summary>
    ''' Polls every 30 ms; the tick runs while a modal loop pumps messages.
    ''' </summary>
    Private WithEvents Tmr As New Timer With {.Interval = 30}

    Public Sub New(Optional ByVal Answer As DialogResult = DialogResult.Yes, Optional ByVal OnDialog As Action(Of Form) = Nothing)
        Me.Answer = Answer
        Me.OnDialog = OnDialog
        ' Windows open at creation are excluded, so only windows opened afterwards are answered.
        Seen.UnionWith(Application.OpenForms.Cast(Of Form))
        Tmr.Start()
    End Sub

    Private Sub Tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Tmr.Tick
        ' ToList copies the collection, since handling a form may close it.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse Seen.Contains(f) Then Continue For
            Seen.Add(f)
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(MessageText(f))
                ' Setting DialogResult on a modal form closes it with that answer.
                f.DialogResult = Answer
            ElseIf OnDialog IsNot Nothing Then
                OnDialog(f)
            Else
                ' Without OnDialog, any other modal window is closed.
                f.Close()
            End If
        Next
    End Sub

    Private Shared Function MessageText(ByVal f As Form) As String
        For Each fi In f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
            ' The first non-public string field whose name contains text is taken as the message;
            ' the caption is the fallback.
            If fi.FieldType Is GetType(String) AndAlso fi.Name.ToLower().Contains("text") Then Return CStr(fi.GetValue(f))
        Next
        Return f.Text
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the timer ends answering; windows opened later are left to other watchers.
        Tmr.Stop()
    End Sub
End Class
