''' <summary>
''' One task. BitPos is 1-based, and Value is 0 or 1 as set by clsPermission.GetPermission.
''' </summary>
Public Class clsTask
    ''' <summary>
    ''' Group whose permission mask holds this task's bit, taken from the TaskGroupID column.
    ''' </summary>
    Private mTaskGroupID As String
    ''' <summary>
    ''' GetPermission adds one to the exponent it tested before storing it here, so this matches the
    ''' table's numbering.
    ''' </summary>
    Private mBitPos As Long
    Private mTaskKey As String
    Private mTaskName As String
    Private mDescription As String
    Private mValue As Long
    Public Property TaskGroupID() As String
        Get
            TaskGroupID = mTaskGroupID
        End Get
        Set(ByVal Value As String)
            mTaskGroupID = Value
        End Set
    End Property

    Public Property BitPos() As Long
        Get
            BitPos = mBitPos
        End Get
        Set(ByVal Value As Long)
            mBitPos = Value
        End Set
    End Property

    ''' <summary>
    ''' Read from the TaskKey column of sys_Tasks.
    ''' </summary>
    Public Property TaskKey() As String
        Get
            TaskKey = mTaskKey
        End Get
        Set(ByVal Value As String)
            mTaskKey = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Description = mDescription
        End Get
        Set(ByVal Value As String)
            mDescription = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts any Long, so the 0 or 1 range holds only for values assigned by
    ''' GetPermission.
    ''' </summary>
    Public Property Value() As Long
        Get
            Value = mValue
        End Get
        Set(ByVal Value As Long)
            mValue = Value
        End Set
    End Property
    '   --------------- End

End Class
