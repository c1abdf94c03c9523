' Helpers that fill, search, edit and total ListView rows. ViewInfo loads a query result into the
' list, using prefix codes on field names that GetFormat splits off. AddToListView upserts a row
' by combining FindItem with ModifyItem or AddItem. MoveItem copies checked rows to another list
' and then uses RemoveItem to drop them from the source. Row numbers are 0-based and searches
' ignore case.
Imports System.Windows.Forms
Public Module mListView
    ''' <summary>
    ''' Returns "" when nothing is selected; Index counts among the selected rows, not among all
    ''' rows.
    ''' </summary>
    Public Function GetSelectItemText(ByVal lsw As ListView, Optional ByVal Index As Integer = 0, Optional ByVal nColumn As Integer = 0) As String
        GetSelectItemText = ""
        If lsw.SelectedItems.Count > 0 Then
            GetSelectItemText = lsw.SelectedItems(Index).SubItems(nColumn).Text
        End If
    End Function

    ''' <summary>
    ''' Returns 0 when nothing is selected, since the result is then never assigned.
    ''' </summary>
    Public Function GetSelectIndex(ByVal lsw As ListView, Optional ByVal Index As Integer = 0) As Long
        If lsw.SelectedItems.Count > 0 Then
            GetSelectIndex = lsw.SelectedItems(Index).Index
        End If
    End Function

    ''' <summary>
    ''' Exact, case-insensitive match on one column; returns the first matching row or -1.
    ''' </summary>
    Public Function FindItem(ByVal lvw As ListView, ByVal vKey As String, Optional ByVal nColumn As Integer = 0) As Long
        Dim i As Integer, vValue As String, Ret As Long
        Dim Lastrow As Long

        Lastrow = lvw.Items.Count - 1
        Ret = -1
        For i = 0 To Lastrow
            vValue = UCase(lvw.Items(i).SubItems(nColumn).Text)
            If vValue = UCase(vKey) Then
                Ret = i
                Exit For
            End If
        Next i
        FindItem = Ret
    End Function

    ''' <summary>
    ''' Like FindItem, but matches a substring and starts at StartRow, so calling again with the
    ''' last hit plus one finds the next match.
    ''' </summary>
    Public Function FindText(ByVal lvw As ListView, ByVal vKey As String, ByVal StartRow As Integer, Optional ByVal nColumn As Integer = 0) As Long
        Dim i As Integer, vValue As String, Ret As Long
        Dim Lastrow As Long

        Lastrow = lvw.Items.Count - 1
        Ret = -1
        For i = StartRow To Lastrow
            vValue = UCase(lvw.Items(i).SubItems(nColumn).Text)
            If InStr(vValue, vKey.ToUpper()) > 0 Then
                Ret = i
                Exit For
            End If
        Next i
        FindText = Ret
    End Function

    ''' <summary>
    ''' Splits a one-character format code off a field name: "+Amount" returns "Amount" and sets
    ''' sFormat to "+". A name without a code comes back whole and leaves sFormat as the caller set
    ''' it.
    ''' </summary>
    Public Function GetFormat(ByVal sField As String, ByRef sFormat As String) As String
        Dim s As String, F As String
        s = sField
        F = Left(s, 1)
        If InStr(1, "#+@&*", F) > 0 Then
            sFormat = F
            s = Right(s, Len(s) - 1)
        End If
        GetFormat = s
    End Function

    ''' <summary>
    ''' Returns "" on success, or a message when the query gives no rows. Errors are resumed, so a
    ''' failing field leaves that step undone and the load continues.
    ''' </summary>
    Public Function ViewInfo(ByVal lvw As ListView, ByVal Sql As String, ByVal ImageIndex As Long, ByVal ParamArray lstField() As String) As String
        Dim i As Integer, j As Long, Ok As Boolean
        Dim nLast As Long 'Chieu dai mang
        Dim Mess As String
        Dim NewItem As New ListViewItem
        Dim sFormat As String
        Dim vField As String
        Dim tblInfo As New DataTable

        Mess = ""
        nLast = lstField.Length - 1

        sFormat = ""
        vField = ""
        On Error Resume Next
        lvw.Items.Clear()
        tblInfo = vADO.OpenTable(Sql, "ListView")
        If tblInfo.Rows.Count > 0 Then
            For i = 0 To tblInfo.Rows.Count - 1
                NewItem = New ListViewItem
                'Add Column Index
                If lstField(0) <> "*" Then
                    ' lstField(0) names the column for the first cell; "*" there numbers the rows
                    ' from 1 instead.
                    NewItem.SubItems(0).Text = tblInfo.Rows(i)(lstField(0))
                Else
                    NewItem.SubItems(0).Text = i + 1
                End If
                For j = 1 To nLast
                    sFormat = "" : vField = ""
                    vField = GetFormat(lstField(j), sFormat)
                    ' A bare code such as "*" strips down to an empty name and gives an empty
                    ' cell, while "*X" gives the row number.
                    If vField <> "" Then
                        Select Case sFormat
                            Case "*"
                                NewItem.SubItems.Add(CStr(i + 1))
                            Case "#"
                                NewItem.SubItems.Add(If(IsDBNull(tblInfo.Rows(i)(vField)), "", FormatDate(tblInfo.Rows(i)(vField))))
                            Case "+"
                                NewItem.SubItems.Add(If(IsDBNull(tblInfo.Rows(i)(vField)), "", FormatNumber(tblInfo.Rows(i)(vField))))
                            Case "&"
                                ' Null counts as false; the cell shows one of two fixed labels.
                                Ok = Not IsDBNull(tblInfo.Rows(i)(vField)) AndAlso CBool(tblInfo.Rows(i)(vField))
                                NewItem.SubItems.Add(IIf(Ok = True, "Có", "Không"))
                            Case Else
                                ' Fields without a code, and those marked "@", fall through to
                                ' CString.
                                NewItem.SubItems.Add(CString(tblInfo.Rows(i)(vField)))
                        End Select
                    Else
                        NewItem.SubItems.Add("")
                    End If
                Next j
                If ImageIndex >= 0 Then
                    NewItem.ImageIndex = ImageIndex
                End If
                lvw.Items.Add(NewItem)
            Next i
        Else
            Mess = "Không thể đọc được danh sách"
        End If
        ViewInfo = Mess
    End Function

    Public Function AddItem(ByVal lsw As ListView, ByVal ImageIndex As Long, ByVal ParamArray lstValues() As String) As Long
        Dim i As Long, nLast As Long
        Dim nItem As Long
        Dim newItem As New ListViewItem

        nItem = -1
        nLast = lstValues.Length - 1

        Try
            ' An empty value list fails here and the function returns -1.
            newItem.SubItems(0).Text = lstValues(0)
            For i = 1 To nLast
                newItem.SubItems.Add(lstValues(i))
            Next
            If ImageIndex >= 0 Then newItem.ImageIndex = ImageIndex
            lsw.Items.Add(newItem)
            nItem = lsw.Items.Count() - 1
        Catch ex As Exception
            nItem = -1
        End Try
        Return nItem
    End Function

    Public Function ModifyItem(ByVal lsw As ListView, ByVal Index As Integer, ByVal ParamArray lstValues() As String) As Long
        Dim i As Integer, nLast As Integer
        Dim Modify As ListViewItem

        ' This line is outside the Try, so a bad Index throws to the caller. More values than
        ' existing cells fail inside the Try and return -1, leaving the earlier cells already
        ' changed.
        Modify = lsw.Items(Index)
        nLast = lstValues.Length - 1

        Try
            For i = 0 To nLast
                Modify.SubItems(i).Text = lstValues(i)
            Next
        Catch ex As Exception
            Index = -1
        End Try
        Return Index
    End Function

    Public Function AddToListView(ByVal lsw As ListView, ByVal vKey As String, ByVal ImageIndex As Long, ByVal nColumn As Long, ByVal ParamArray lstValues() As String) As Long
        Dim ret As Long

        ret = -1
        ' Looks the key up in nColumn. An existing row is overwritten, otherwise a new one is
        ' appended; either way the row index is returned, or -1.
        ret = FindItem(lsw, vKey, nColumn)
        If ret >= 0 Then
            ret = ModifyItem(lsw, ret, lstValues)
        Else
            ret = AddItem(lsw, ImageIndex, lstValues)
        End If
        AddToListView = ret
    End Function

    Public Function GetSelectedString(ByVal lsw As ListView, Optional ByVal iColumn As Integer = 0) As String
        Dim I As Integer, nlast As Integer
        Dim s As String

        s = ""
        nlast = lsw.Items.Count - 1
        ' Covers every row, selected or not. Two rows give "(a,b)", where a and b are the
        ' vStrings.vSQL forms of their texts; an empty list gives "".
        For I = 0 To nlast
            If s = "" Then
                s = vStrings.vSQL(lsw.Items(I).SubItems(iColumn).Text)
            Else
                s = s & "," & vStrings.vSQL(lsw.Items(I).SubItems(iColumn).Text)
            End If
        Next
        If s <> "" Then
            s = "(" & s & ")"
        End If
        GetSelectedString = s
    End Function

    Public Function RemoveItem(ByVal lsw As ListView, Optional ByVal strNotRemove As String = "") As String
        Dim i As Integer
        Dim Ret As Long, nLast As Long

        nLast = lsw.Items.Count - 1
        Ret = 0
        ' Walks backwards so that removing a row does not shift rows still to be visited. A
        ' checked row stays if its text occurs anywhere inside strNotRemove.
        For i = nLast To 0 Step -1
            If lsw.Items(i).Checked = True And InStr(strNotRemove, lsw.Items(i).Text) = 0 Then
                lsw.Items(i).Remove()
                Ret = 1
            End If
        Next i
        ' 1 if any row was removed, otherwise 0.
        RemoveItem = Ret
    End Function

    Public Function RemoveItem(ByVal lst As ListView, ByVal Index As Integer) As Integer
        Dim idx As Integer

        idx = -1
        lst.Items.RemoveAt(Index)
        ' Selects the row that took the removed row's place, or the new last row. Removing index 2
        ' of 3 leaves 2 rows; 2 is not below 2, so row 1 is selected and returned. An emptied list
        ' returns -1.
        If lst.Items.Count > 0 Then
            If Index < lst.Items.Count Then
                idx = Index
                lst.Items(Index).Selected = True
            Else
                idx = Index - 1
                lst.Items(idx).Selected = True
            End If
        End If
        RemoveItem = idx
    End Function

    Public Function MoveItem(ByVal lswSrc As ListView, ByVal lswDest As ListView, Optional ByVal strNotMove As String = "") As Long
        Dim i As Integer, Ret As Long
        Dim item As ListViewItem

        Ret = lswSrc.Items.Count - 1
        For i = 0 To Ret
            If lswSrc.Items(i).Checked = True And InStr(strNotMove, lswSrc.Items(i).Text) = 0 Then
                item = New ListViewItem
                ' Clones are added unchecked before RemoveItem deletes the originals with the same
                ' exclusion list, so the rows copied here are the ones that leave the source.
                item = lswSrc.Items(i).Clone()
                item.Checked = False
                lswDest.Items.Add(item)
            End If
        Next
        RemoveItem(lswSrc, strNotMove)
        ' Returns the source's row count before the move, not the number of rows moved.
        MoveItem = Ret + 1
    End Function

    Public Function SummaryColumn(ByVal lstView As ListView, ByVal iCol As Integer) As Double
        Dim vCount As Integer, I As Integer

        Dim vSum, vValue As Double

        vCount = lstView.Items.Count
        vSum = 0
        For I = 0 To vCount - 1
            ' Each cell's text is converted by ToNumber and added to the sum.
            vValue = ToNumber(lstView.Items(I).SubItems(iCol).Text)
            vSum = vSum + vValue
        Next
        SummaryColumn = vSum
    End Function

    Public Function SummaryColumn(ByVal lstView As ListView, ByVal ColName As String) As Double
        Dim vCount As Integer, I As Integer
        Dim vSum, vValue As Double

        vCount = lstView.Items.Count
        vSum = 0
        For I = 0 To vCount - 1
            ' Finds the cell by the subitem's Name rather than by its position.
            vValue = ToNumber(lstView.Items(I).SubItems(ColName).Text)
            vSum = vSum + vValue
        Next
        SummaryColumn = vSum
    End Function
End Module
