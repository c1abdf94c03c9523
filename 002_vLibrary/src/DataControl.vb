' A record-navigation user control: four buttons move a position between 0 and MaxPosition, show
' it in txtPosition, and raise ButtonClick with the button's name so the host can load the
' matching record. The host sets MaxPosition first, and setting Position from code refreshes the
' text box without raising the event.
Imports System.ComponentModel

<ToolboxBitmap(GetType(DataControl), "CDROM01.ICO"), _
    LicenseProvider(GetType(LicFileLicenseProvider))> _
    Public Class DataControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The current position; Pre and Next keep it within 0..mMaxPosition, while the Position setter
    ''' stores any value unchecked.
    ''' </summary>
    Private mPosition As Long
    Private mMaxPosition As Long
    Public Event ButtonClick(ByVal sender As Object, ByVal ButtonName As String)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property Position() As Long
        Get
            Position = mPosition
        End Get
        Set(ByVal Value As Long)
            mPosition = Value
            txtPosition.Text = mPosition
        End Set
    End Property

    Public Property MaxPosition() As Long
        Get
            MaxPosition = mMaxPosition
        End Get
        Set(ByVal Value As Long)
            ' Only the upper bound changes; the current position is neither clamped nor
            ' redisplayed here.
            mMaxPosition = Value
        End Set
    End Property

    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        mPosition = 0
        txtPosition.Text = mPosition
        ' The event fires after the position update, so a handler reading Position sees the new
        ' value.
        RaiseEvent ButtonClick(sender, "First")
    End Sub

    Private Sub btnPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPre.Click
        If mPosition > 0 Then mPosition = mPosition - 1
        txtPosition.Text = mPosition
        RaiseEvent ButtonClick(sender, "Pre")

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Example: with MaxPosition 5 and position 5, Next leaves 5 but still raises "Next", as
        ' Pre does at 0.
        If mPosition < mMaxPosition Then mPosition = mPosition + 1
        txtPosition.Text = mPosition
        RaiseEvent ButtonClick(sender, "Next")

    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        mPosition = mMaxPosition
        txtPosition.Text = mPosition
        RaiseEvent ButtonClick(sender, "Last")

    End Sub

    Private Sub DataControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
