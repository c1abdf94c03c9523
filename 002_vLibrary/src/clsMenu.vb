Imports System.Windows.Forms
Imports System.Math
''' <summary>
''' One menu item with its key and parent key. GetPermission sets Permission to 1 to grant it or 0
''' to deny it.
''' </summary>
Public Class clsMenu
    Private mKey As String
    ''' <summary>
    ''' Key of the parent entry, kept as a plain string; nothing here checks that it matches another
    ''' entry's Key.
    ''' </summary>
    Private mParentKey As String
    ''' <summary>
    ''' Stored as any Long with no range check.
    ''' </summary>
    Private mPermission As Long
    ''' <summary>
    ''' The wrapped menu control, set by the one-argument constructor or by Item, and left Nothing
    ''' by the parameterless constructor.
    ''' </summary>
    Private mMenu As ToolStripMenuItem

    Public Property Key() As String
        Get
            Key = mKey
        End Get
        Set(ByVal Value As String)
            mKey = Value
        End Set
    End Property

    Public Property ParentKey() As String
        Get
            ParentKey = mParentKey
        End Get
        Set(ByVal Value As String)
            mParentKey = Value
        End Set
    End Property

    Public Property Permission() As Long
        Get
            Permission = mPermission
        End Get
        Set(ByVal Value As Long)
            mPermission = Value
        End Set
    End Property

    Public Property Item() As ToolStripMenuItem
        Get
            Item = mMenu
        End Get
        Set(ByVal Value As ToolStripMenuItem)
            mMenu = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing menu item, while Key, ParentKey and Permission stay unset until assigned.
    ''' </summary>
    Public Sub New(ByVal vMenu As ToolStripMenuItem)
        mMenu = vMenu
    End Sub
End Class
