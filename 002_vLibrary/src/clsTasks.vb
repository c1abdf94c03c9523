''' <summary>
''' Keyed VB Collection of clsTask entries, indexed from 1 or by task key, with the same rules as
''' clsMenus. Add defaults the key to TaskKey, replacing by position keeps the position, and
''' replacing by key moves the entry to the end.
''' </summary>
Public Class clsTasks
    Private mTasks As New Collection

    Public ReadOnly Property Count() As Long
        Get
            Count = mTasks.Count
        End Get
    End Property

    Default Public Property Items(ByVal Index As Long) As clsTask
        Get
            Items = mTasks.Item(Index)
        End Get
        Set(ByVal Value As clsTask)
            ' Removing the last of 4 entries leaves Index past the end, so the replacement is
            ' appended.
            mTasks.Remove(CInt(Index))
            If Index > mTasks.Count Then
                mTasks.Add(Value, Value.TaskKey)
            Else
                mTasks.Add(Value, Value.TaskKey, CInt(Index))
            End If
        End Set
    End Property

    Default Public Property Items(ByVal Key As String) As clsTask
        Get
            Items = mTasks.Item(Key)
        End Get
        Set(ByVal Value As clsTask)
            mTasks.Remove(Key)
            mTasks.Add(Value, Key)
        End Set
    End Property

    Public Sub Add(ByVal mValue As clsTask, Optional ByVal Key As String = "", Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
        mTasks.Add(mValue, IIf(Key = "", mValue.TaskKey, Key), Before, After)
    End Sub

    Public Sub Remove(ByVal Index As Integer)
        mTasks.Remove(Index)
    End Sub

    Public Sub Remove(ByVal Key As String)
        mTasks.Remove(Key)
    End Sub
    '   --------------- End

End Class
