' A dialog for editing SQL Server connection details. On load it fills four fields from the stored
' connection string, and on Connect it builds an SQLOLEDB string from those fields and tests it by
' opening a connection. A successful open closes the test connection, sets DialogResult to OK and,
' only if the user answers Yes, saves the string. Cancel closes the form with DialogResult Cancel.
Option Explicit On
Imports System.Data.OleDb
Imports vLibrary.vADO
Imports vLibrary.vForms

Partial Public Class frmConnection

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The database is opened the way vADO opens it. On failure the form stays open so the fields can be corrected
    ''' and tried again.
    ''' </summary>
    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        Dim OledbString As String
        Dim Server As String = txtServer.Text
        Dim DBQ As String = txtDBQ.Text
        Dim UID As String = txtUID.Text
        Dim PWD As String = txtPwd.Text
        ' Uses the same attribute names that frmConnection_Load reads with GetAttribute, so a
        ' saved string fills the same fields next time.
        OledbString = "Provider=SQLOLEDB;Data Source=" & Server & ";Initial Catalog=" & DBQ _
            & ";Integrated Security=False;UID=" & UID & ";PWD=" & PWD & ";"
        Dim BConn As System.Data.Common.DbConnection
        Try
            BConn = OpenConnection(OledbString)
        Catch oe As Exception
            MgBox("Không thể mở được cơ sở dữ liệu. Hãy khai báo lại các thông tin về CSDL", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
            Exit Sub
        End Try
        MgBox("Cơ sở dữ liệu đã được mở thành công", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        ' The connection is only a test, so it is closed before the form ends.
        BConn.Close()
        ' Set before the save question, so the dialog returns OK whether or not the string is
        ' saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        If MgBox("Bạn có muốn lưu lại thông tin về kết nối CSDL không", Buttons.vbYesNo, "Thông báo", IconValue.vbNone, False) = MsgBoxResult.Yes Then
            SaveAppSetting("ConnectionString", OledbString)
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmConnection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Size = New System.Drawing.Size(368, 280)
        InitForm(Me)
        Me.CenterToScreen()
        ' Each field is filled from the stored string by attribute name, matching the keys that
        ' btnConnect_Click writes.
        Dim ConnectionString As String = GetConnectionString()
        txtServer.Text = GetAttribute(ConnectionString, "Data Source")
        txtDBQ.Text = GetAttribute(ConnectionString, "Initial Catalog")
        txtUID.Text = GetAttribute(ConnectionString, "UID")
        txtPwd.Text = GetAttribute(ConnectionString, "PWD")

    End Sub
End Class
