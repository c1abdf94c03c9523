' Loads query results into a DataGridView and maintains its rows. ViewInfo turns each result row
' into one grid row. AddToListView combines FindItem, ModifyItem and AddItem to update a keyed row
' or add a new one. SummaryColumn totals a column, and RemoveItem deletes a row and moves the
' selection to a neighbour. No state is kept between calls: every function works only on the grid
' it is given.
Imports vLibrary.vConvert
Imports vLibrary.vDateTime
Imports vLibrary.vDataGrid
Imports vLibrary.vADO
Imports vLibrary.vDictionary
Imports vLibrary.mListView
Imports vLibrary


Module mGridView

    ''' <summary>
    ''' Returns an empty string when the query yields rows, otherwise a message that the list could
    ''' not be read. GetFormat's return value is used as the column name, and the marker it writes
    ''' into vTemp picks the formatting: row number, date, number, yes/no, or plain text.
    ''' </summary>
    Public Function ViewInfo(ByVal dtg As DataGridView, ByVal Sql As String, ByVal ImageIndex As Long, ByVal ParamArray lstField() As String) As String 'Xuat ket qua Item on Listview
        Dim nCount As Long, nTotal As Long, t As Integer, sTemp As String
        Dim lvItem As New ListViewItem 'Item of ListView
        Dim bBool As Boolean
        Dim vArrValue() As Object
        ViewInfo = ""
        nTotal = lstField.Length - 1
        Dim rs As DataTable = New DataTable
        Dim vTemp, sFormat As String
        vTemp = ""
        sFormat = ""
        ReDim vArrValue(lstField.Length)
        ' With this in effect, a failed read or conversion does not stop the load: the affected
        ' cell keeps the empty string assigned just before it.
        On Error Resume Next
        dtg.Rows.Clear()
        rs = OpenTable(Sql, "GridView")
        If rs.Rows.Count > 0 Then
            '   1. Dua du lieu vao trong ListView
            '___________________________________
            For t = 0 To rs.Rows.Count - 1
                ' A leading "*" field makes the first cell a 1-based row counter, so the third
                ' result row shows 3.
                If lstField(0) <> "*" Then
                    vArrValue(0) = rs.Rows(t).Item(lstField(0))
                Else
                    vArrValue(0) = t + 1
                End If
                For nCount = 1 To nTotal
                    vTemp = ""
                    sFormat = ""
                    vArrValue(nCount) = ""
                    sFormat = GetFormat(lstField(nCount), vTemp)
                    If sFormat <> "" Then
                        Select Case vTemp
                            Case "*" 'Stt
                                vArrValue(nCount) = t + 1
                            Case "#" 'Thoi gian
                                vArrValue(nCount) = FormatDate(rs.Rows(t).Item(sFormat))
                            Case "+" 'So
                                vArrValue(nCount) = FormatNumber(rs.Rows(t).Item(sFormat))
                            Case "&" 'Luan ly
                                ' The error is cleared first so that an earlier failure is not
                                ' taken for a failed CBool; if CBool does fail, the cell stays
                                ' empty instead of showing Có or Không.
                                Err.Clear()
                                bBool = CBool(rs.Rows(t).Item(sFormat))
                                If Err.Number = 0 Then vArrValue(nCount) = IIf(bBool, "Có", "Không")
                            Case Else
                                vArrValue(nCount) = CString(rs.Rows(t).Item(sFormat))
                        End Select
                    Else
                        vArrValue(nCount) = ""
                    End If
                Next
                If ImageIndex >= 0 Then lvItem.ImageIndex = ImageIndex
                dtg.Rows.Add(vArrValue)
            Next
        Else
            ViewInfo = "Không thể đọc được danh sách"
        End If
    End Function
    ''' <summary>
    ''' Returns the index of the first row whose cell in column nColumn equals the upper-cased key,
    ''' or -1 if there is none. A stored value in lower case therefore never matches.
    ''' </summary>
    Public Function FindItem(ByVal dtg As DataGridView, ByVal vKey As String, ByVal nColumn As Integer) As Long
        Dim n As Integer, i As Long
        FindItem = -1
        For n = 0 To dtg.Rows.Count - 1
            If dtg.Rows(n).Cells(nColumn).Value = UCase(vKey) Then
                FindItem = n
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Does the same search as FindItem, but finds the column by its name.
    ''' </summary>
    Public Function FindItemByName(ByVal dtg As DataGridView, ByVal vKey As String, ByVal sColumn As String) As Long
        Dim n As Integer, i As Long
        FindItemByName = -1
        For n = 0 To dtg.Rows.Count - 1
            If dtg.Rows(n).Cells(sColumn).Value = UCase(vKey) Then
                FindItemByName = n
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Writes the values into cells 0, 1, 2 and so on of the row, and returns Index. If any write
    ''' throws, it returns -1, and cells already written keep their new values.
    ''' </summary>
    Public Function ModifyItem(ByVal dtg As DataGridView, ByVal Index As Integer, ByVal ParamArray lstValues() As String) As Long
        Dim n As Integer, nTotal As Long
        ModifyItem = Index
        nTotal = lstValues.Length - 1
        Try
            For n = 0 To nTotal
                dtg.Rows(Index).Cells(n).Value = lstValues(n)
            Next n
        Catch ex As Exception
            ModifyItem = -1
        End Try

    End Function
    ''' <summary>
    ''' Returns -1 if Rows.Add throws.
    ''' </summary>
    Public Function AddItem(ByVal dtg As DataGridView, ByVal ImageIndex As Long, ByVal ParamArray lstValues() As String) As Long
        Dim nTotal As Long
        AddItem = -1
        nTotal = lstValues.Length - 1
        Try
            ' The new row's index is the one returned by Rows.Add.
            AddItem = dtg.Rows.Add((lstValues))
        Catch ex As Exception
            AddItem = -1
        End Try

    End Function
    ''' <summary>
    ''' Updates the row whose key column matches vKey, or adds a new row if none matches. Either way
    ''' it returns the row index, or -1 on failure.
    ''' </summary>
    Public Function AddToListView(ByVal dtg As DataGridView, ByVal vKey As String, ByVal ImageIndex As Long, ByVal nColumn As Long, ByVal ParamArray lstValues() As String) As Long
        '   Them phan tu vao Listview, kiem tra phan tu. Neu co thi sua, neu khong co thi them vao
        AddToListView = -1
        AddToListView = FindItem(dtg, vKey, nColumn)
        If AddToListView >= 0 Then
            AddToListView = ModifyItem(dtg, AddToListView, lstValues)
        Else
            AddToListView = AddItem(dtg, ImageIndex, lstValues)
        End If
    End Function
    ''' <summary>
    ''' Converts each cell's value to text and then to a number with ToNumber, adding them up across
    ''' every row.
    ''' </summary>
    Public Function SummaryColumn(dtg As DataGridView, ByVal iCol As Integer) As Double
        '   Tinh tong so trong 1 cot
        Dim i, n As Integer, vTemp As Double
        Dim ri As DataGridViewCell
        n = dtg.Rows.Count
        SummaryColumn = 0
        For i = 0 To n - 1
            vTemp = ToNumber(CType(dtg.Item(iCol, i).Value, String))
            SummaryColumn += vTemp
        Next
    End Function
    Public Function SummaryColumn(dtg As DataGridView, ByVal ColName As String) As Double
        '   Tinh tong so trong 1 cot
        Dim i, n As Integer, vTemp As Double
        Dim ri As DataGridViewCell
        n = dtg.Rows.Count
        SummaryColumn = 0
        For i = 0 To n - 1
            vTemp = ToNumber(CType(dtg.Item(ColName, i).Value, String))
            SummaryColumn += vTemp
        Next
    End Function
    ''' <summary>
    ''' After the removal, the row now at Index is selected; if the last row was removed, the one
    ''' before it is selected instead. For example, removing index 4 from five rows selects and
    ''' returns 3. Returns -1 when the grid is left empty.
    ''' </summary>
    Public Function RemoveItem(ByVal lst As DataGridView, ByVal Index As Integer) As Integer
        RemoveItem = -1
        lst.Rows.RemoveAt(Index)
        If lst.Rows.Count > 0 Then

            If Index < lst.Rows.Count Then
                RemoveItem = Index
                lst.Rows(Index).Selected = True
            Else
                RemoveItem = Index - 1
                lst.Rows(Index - 1).Selected = True
            End If
        End If
    End Function

End Module
