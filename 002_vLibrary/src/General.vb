' Holds application-wide shared state and helpers: company details and a temporary-table prefix
' loaded by ReadOptions, the data folder path, file deletion, opening a file in Excel or Word
' through COM automation, and the thread culture. ReadOptions reads SQL_SvrType, so that field has
' to be set before it runs. The Excel and Word helpers share one pattern: attach to a running
' instance, start a new one if that fails, open the file, then report any error in a message box
' and return its number.
Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo
Imports VBA = Microsoft.VisualBasic.Strings
Imports System.Threading

Public Class General
    Public Shared PathData As String
    ' Mot so bien cuc bo
    Public TmpTable As String

    ''' <summary>
    ''' Picks how ReadOptions builds vSQL.TmpTable: zero selects a bracketed .mdb file prefix, and
    ''' any other value selects a "##" prefix, which is SQL Server's naming for global temporary
    ''' tables.
    ''' </summary>
    Public Shared SQL_SvrType As Long
    Public Shared CompanyName As String = ""
    Public Shared CompanyAddress As String = ""
    Public Shared CompanyTel As String = ""
    Public Shared CompanyTaxCode As String
    ''' <summary>
    ''' Any missing key yields an empty string through the default argument.
    ''' </summary>
    Public Shared Sub ReadOptions()
        CompanyName = vAppSetting.GetKeyValue("Config", "CompanyName", "")
        CompanyAddress = vAppSetting.GetKeyValue("Config", "CompanyAddress", "")
        CompanyTel = vAppSetting.GetKeyValue("Config", "CompanyTel", "")
        CompanyTaxCode = vAppSetting.GetKeyValue("Config", "CompanyTaxCode", "")
        ' Example: with computer name PC1, a nonzero type gives "##PC1_", and zero gives "[" plus
        ' the data path plus "PC1.mdb]."; table names are then appended to the prefix.
        If SQL_SvrType = 0 Then
            vSQL.TmpTable = "[" & vADO.PathData() & vSQL.GetComputerName() & ".mdb]."
        Else
            vSQL.TmpTable = "##" & vSQL.GetComputerName() & "_"
        End If

    End Sub

    ' Ham lay duong dan cai dat chuong trinh
    Public Shared Function GetPathData() As String
        Dim Res As String

        Dim tmpP As String
        tmpP = AppDomain.CurrentDomain.BaseDirectory
        ' The trailing backslash is stripped so the join below does not double it, e.g. "C:\App\"
        ' becomes "C:\App" and the result is "C:\App\Data\".
        If VBA.Mid(tmpP, VBA.Len(tmpP), 1) = "\" Then tmpP = VBA.Left(tmpP, VBA.Len(tmpP) - 1)

        Res = tmpP & "\Data\"

        GetPathData = Res
    End Function

    ' Xoa file
    Public Shared Sub DelFile(ByVal FileName As String)
        ' Every error is swallowed, so a missing or locked file is ignored without notice.
        On Error Resume Next
        If Dir(FileName) <> "" Then Kill(FileName)
        Err.Clear()
    End Sub

    ' Goi Excel
    Shared Function RunExcel(ByVal FileName As String) As Long
        On Error Resume Next
        Dim objTmp As Object

        ' GetObject with no path attaches to an already running Excel; if none is running it
        ' raises an error, and a new visible instance is created instead.
        objTmp = GetObject(, "Excel.Application")
        If Err.Number <> 0 Then
            Err.Clear()
            objTmp = CreateObject("Excel.Application")
            objTmp.Visible = True
        End If

        If Err.Number = 0 Then
            objTmp.Workbooks.Open(FileName)
            If Err.Number <> 0 Then
                msg.MgBox("Không thể mở được bảng tính. Lỗi là: " & vbCr & Err.Description)
            Else
                objTmp.WindowState = -4137
            End If
        Else
            msg.MgBox("Không thể chạy được Excel. Lỗi là: " & vbCr & Err.Description)
        End If

        ' Returns 0 on success; otherwise the error code after its message has been shown.
        RunExcel = Err.Number
    End Function


    ' Goi Word
    Shared Function RunWord(ByVal FileName As String) As Long
        On Error Resume Next
        Dim objTmp As Object

        objTmp = GetObject(, "Word.Application")
        If Err.Number <> 0 Then
            Err.Clear()
            objTmp = CreateObject("Word.Application")
            objTmp.Visible = True
        End If

        If Err.Number = 0 Then
            objTmp.Documents.Open(FileName)
            If Err.Number <> 0 Then
                msg.MgBox("Không thể mở được tài liệu. Lỗi là: " & vbCr & Err.Description)
            Else
                objTmp.Activate()
                If objTmp.WindowState = 2 Then
                    objTmp.WindowState = 0
                End If
            End If
        Else
            msg.MgBox("Không thể chạy được WinWord. Lỗi là: " & vbCr & Err.Description)
        End If

        ' Returns 0 on success; otherwise the error code of whichever step failed last.
        RunWord = Err.Number
    End Function


    ' Ham set khuon dang dua vao control Panel
    Public Shared Sub SetDateFormat()
        ' Changes only the current thread's culture, which affects date and number parsing and
        ' formatting done on this thread afterwards.
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("fr-FR")
        Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = "."
    End Sub
End Class
