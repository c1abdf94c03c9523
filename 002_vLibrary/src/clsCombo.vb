' Wraps a combo box control so that each entry is a ComboItem holding display text and a separate
' stored value, letting callers select, read and edit entries by value as well as by index.
' SetTCombo or SetHandles must be called first, since every property reads the control through the
' two fields they set. Entering the control records the selected value, and leaving it raises
' Changed only when that value differs. Each text edit that differs from the last text seen raises
' Change. The shared helpers do the per-item work and cast each item to ComboItem.
Imports System.Windows.Forms

Public Class ComboItem
	Private mText As String
	Private mValue As String

	Public Property Text() As String
		Get
			Return mText
		End Get
		Set(ByVal value As String)
			mText = value
		End Set
	End Property

	Public Property Value() As String
		Get
			Return mValue
		End Get
		Set(ByVal value As String)
			mValue = value
		End Set
	End Property

	Public Sub New(Optional ByVal vText As String = "", Optional ByVal vValue As String = "")
		mText = vText
		mValue = vValue
	End Sub

	''' <summary>
	''' Returning the text makes the combo box show mText for each item instead of the class name.
	''' </summary>
	Public Overrides Function ToString() As String
		Return mText
	End Function

End Class

Public Class clsCombo

	''' <summary>
	''' This field is declared WithEvents so it receives Enter, Leave and TextChanged, while
	''' txtControl refers to the same object and is late-bound so that SelectedIndex and Items
	''' resolve at run time.
	''' </summary>
	Private WithEvents txtCombo As Control
	Private txtControl As Object
	Private m_oValue As String 'Giá trị của Combo box trước khi gõ

	Private m_Tag As String
	Private sTag As String
	Public Event Change()
	Public Event Changed()


	Public Property Text() As String
		Get
			Return txtControl.Text
		End Get
		Set(ByVal Value As String)
			txtControl.Text = Value
		End Set
	End Property
	Public Property Enabled() As Boolean
		Get
			Return txtCombo.Enabled
		End Get
		Set(ByVal Value As Boolean)
			txtCombo.Enabled = Value
			txtControl.Enabled = Value
		End Set
	End Property

	Public Property ListIndex() As Integer
		Get
			Return txtControl.SelectedIndex
		End Get
		Set(ByVal Value As Integer)
			' Any exception from setting the index is ignored, so the selection is left as it was.
			Try
				txtControl.SelectedIndex = Value
			Catch ex As Exception
			End Try
		End Set
	End Property


	''' <summary>
	''' This is the index of the last item, which is where AddItem puts an item when no index is
	''' given; for example, 3 items give 2, and an empty list gives -1.
	''' </summary>
	Public ReadOnly Property NewIndex() As Integer
		Get
			Return txtControl.Items.Count - 1
		End Get
	End Property

	Public Property Value() As String
		Get
			If txtControl.SelectedIndex >= 0 Then
				Return GetCbItem(txtCombo, txtControl.SelectedIndex)
			Else
				Return Nothing
			End If
		End Get
		Set(ByVal Value As String)
			' The match ignores case, so with item values "a" and "B", setting "b" selects index
			' 1; with no match, -1 is assigned and the selection is cleared.
			Dim vIndex As Integer = CbFindItem(txtCombo, Value)
			txtControl.SelectedIndex = vIndex
		End Set
	End Property

	Default Public Property ItemData(ByVal Index As Integer) As String
		Get
			If Index >= 0 And Index < txtControl.Items.Count Then
				Return GetCbItem(txtCombo, Index)
			Else
				Return Nothing
			End If
		End Get
		Set(ByVal Value As String)
			If Index >= 0 And Index < txtControl.Items.Count Then
				SetComboItem(txtCombo, Index, Value)
			Else
				Throw New Exception("Chỉ số vượt quá phạm vi")
			End If
		End Set
	End Property

	Public Property List(ByVal Index As Integer) As String
		Get
			Return GetComboItemText(txtCombo, Index)
		End Get
		Set(ByVal vNewValue As String)
			If Index >= 0 And Index < txtControl.Items.Count Then
                ' Nothing is passed as the value, so the stored value is kept and only the text
                ' changes.
                SetComboItem(txtCombo, Index, Nothing, vNewValue)
			Else
				Throw New Exception("Chỉ số vượt quá phạm vi")
			End If
		End Set
	End Property
	Public ReadOnly Property ListCount() As Integer
		Get
			Return txtControl.Items.Count
		End Get
	End Property

	Public Property Tag() As String
		Get
			Return m_Tag
		End Get
		Set(ByVal value As String)
			m_Tag = value
		End Set
	End Property

	Public Sub SetTCombo(ByVal txtCb As Object)
		txtCombo = txtCb
		txtControl = txtCombo
	End Sub
	Public Sub SetHandles(ByVal oObject As Object)
		txtCombo = oObject
		txtControl = oObject
	End Sub

	Public Sub Clear()
		txtControl.items.clear()
	End Sub


	Public Sub AddItem(ByVal vText As String, Optional ByVal vValue As String = "", Optional Index As Long = -1)
		If Index < 0 Then
			txtControl.Items.Add(New ComboItem(vText, vValue))
		Else
			txtControl.Items.insert(Index, New ComboItem(vText, vValue))
		End If
	End Sub

	Private Sub txtCombo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCombo.Enter
		' This is a snapshot of the selected value when focus arrives, which Leave compares
		' against.
		m_oValue = Value
	End Sub

	Private Sub txtCombo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCombo.Leave
		' In VB string comparison, Nothing equals "", so moving between no selection and an empty
		' value raises nothing.
		If m_oValue <> Value Then
			m_oValue = Value
			RaiseEvent Changed()
		End If
	End Sub

	Private Sub txtCombo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCombo.TextChanged
		' sTag starts as Nothing, so a first change to empty text raises no Change.
		If sTag <> txtCombo.Text Then
            RaiseEvent [Change]()
			sTag = txtCombo.Text
		End If
	End Sub

	Public Overloads Shared Function GetCbItem(ByVal cb As Object, ByVal Index As Integer) As String
		Dim mC As ComboItem = cb.Items(Index)
		Return mC.Value
	End Function

	''' <summary>
	''' Unlike the indexed overload, this one returns "" rather than failing when nothing is
	''' selected.
	''' </summary>
	Public Overloads Shared Function GetCbItem(ByVal cb As Windows.Forms.ComboBox) As String
		Dim mC As ComboItem = Nothing
		Dim mValue As String = ""
		If cb.SelectedIndex >= 0 Then mC = cb.Items(cb.SelectedIndex)
		If Not mC Is Nothing Then mValue = mC.Value
		Return mValue
	End Function

	Public Overloads Shared Function SetComboItem(ByVal cb As Object, ByVal Index As Integer, ByVal vNewValue As String, Optional ByVal vNewText As String = Nothing) As String
		Dim mC As ComboItem = cb.Items(Index)
		If vNewValue IsNot Nothing Then mC.Value = vNewValue
		If vNewText IsNot Nothing Then mC.Text = vNewText

		' Writing the item back makes the control redraw its text; changing mC alone would not
		' update the display.
		cb.Items(Index) = mC
		Return ""
	End Function

	Public Overloads Shared Function GetComboItemText(ByVal cb As Object, ByVal Index As Integer) As String
		Return cb.GetItemText(cb.Items(Index))
	End Function

	''' <summary>
	''' This returns the first index whose value matches without regard to case, or -1 if none
	''' matches.
	''' </summary>
	Public Overloads Shared Function CbFindItem(ByVal cb As Object, ByVal mValue As String) As Integer
		Dim mC As ComboItem
		Dim n As Integer = cb.Items.Count - 1
		Dim i As Integer, mText As String = ""
		Dim m As Integer = -1

		For i = 0 To n
			mC = cb.Items(i)
			If UCase(mC.Value) = UCase(mValue) Then
				m = i : Exit For
			End If
		Next
		Return m
	End Function

	''' <summary>
	''' Unlike CbFindItem, this match is case-sensitive, and any exception during the scan also
	''' yields -1.
	''' </summary>
	Public Overloads Shared Function FindComboItemID(ByVal cb As Object, ByVal Value As String) As Integer
		Try
			Dim i As Integer
			Dim mC As ComboItem
			For i = 0 To cb.Items.Count - 1
				mC = cb.Items(i)
				If mC.Value = Value Then
					Return i
				End If
			Next
		Catch
		End Try
		Return -1
	End Function
End Class
