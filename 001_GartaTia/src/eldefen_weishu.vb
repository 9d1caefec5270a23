' Displays a set of key/value pairs as small removable tag controls. WMItemList keeps the pairs in
' a private list and hosts one WMItem per pair, laid out in child order. Each WMItem's button asks
' its parent list to remove its pair, and the list then shifts the later items back into place.
Option Strict Off
Option Explicit On 
Imports System.Web
Public Class WMItem

	Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	Dim _keypair As keypair
	''' <summary>
	''' Setting the pair also sizes the control. For example, a label 40 wide and a button 16 wide
	''' put the button at 45 and make the control 66 wide.
	''' </summary>
	Property Value() As keypair
		Get
			Return _keypair
		End Get
		Set(ByVal Value As keypair)
			Label1.Text = Value.key
			Me.Tag = Value.value
			_keypair = Value
			Button1.Left = Label1.Width + 5
			Me.Width = Label1.Width + Button1.Width + 10
		End Set
	End Property

	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		' Assumes the parent is a WMItemList, and removal matches by key.
		CType(Me.Parent, WMItemList).Remove(Me.Value)
	End Sub

	Private Sub Button1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.MouseEnter
		Me.Button1.BackgroundImage = Me.ImageList1.Images.Item(0)
	End Sub

	Private Sub Button1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.MouseLeave
		Me.Button1.BackgroundImage = Me.ImageList1.Images.Item(1)
	End Sub
	Public rank As Integer   '标识当前控件的层次地位，当有多个下属证素控件时，重要证素优先
End Class
Public Class keypair
	Public key As String
	Public value As String
	Overrides Function ToString() As String
		Return key + "," + value
	End Function
End Class
Public Class WMItemList
	Friend Event ListChanged()

	Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Dim _style As Orientation = Orientation.Horizontal
	<System.ComponentModel.Browsable(True), _
	   System.ComponentModel.Category("Appearance"), _
	   System.ComponentModel.Description("证素排列样式"), _
	   System.ComponentModel.DefaultValue(Orientation.Horizontal)> _
		Property Style() As Orientation
		Get
			Return _style
		End Get
		Set(ByVal Value As Orientation)
			_style = Value
		End Set
	End Property

	''' <summary>
	''' With no pairs the getter returns Nothing. The setter appends to the current pairs without
	''' clearing them.
	''' </summary>
	Property Content() As String
		Get
			Dim tmp As String
			Dim item As keypair
			For Each item In Me.mitems
				tmp = tmp + item.ToString + ";"
			Next
			Return tmp
		End Get
		Set(ByVal Value As String)
			If Value <> "" Then
				Dim v As ArrayList = ModGena.ConvertToKeyPairs(Value)
				Dim item As keypair
				For Each item In v
					Add(item)
				Next
			End If
		End Set
	End Property

	Private mitems As ArrayList = New ArrayList

	''' <summary>
	''' Each item is placed relative to the control at index-1. For example, with list width 200 and
	''' a previous item at x=2 with width 100, an item 80 wide fits because 80 &lt; 88, so it goes
	''' at x=107. Otherwise it starts a new row 18 pixels lower.
	''' </summary>
	Private Sub setPosition(ByVal item As WMItem, ByVal index As Integer)
		If index = 0 Then
			item.Left = 2
			item.Top = 2
			Exit Sub
		End If
		Dim x = Me.Controls.Item(index - 1).Left
		Dim w = Me.Controls.Item(index - 1).Width
		Dim y = Me.Controls.Item(index - 1).Top
		Select Case Style
			Case Orientation.Horizontal
				If item.Width() < Me.Width - x - w - 10 Then
					item.Left = x + w + 5
					item.Top = y
				Else
					item.Left = 2
					item.Top = y + 18
				End If
			Case Orientation.Vertical
				item.Left = 2
				item.Top = y + 18
		End Select
	End Sub

	''' <summary>
	''' Returns Nothing when the key is already present. The control is added before it is
	''' positioned, so its index is Controls.Count-1.
	''' </summary>
	Function Add(ByVal item As keypair) As WMItem
		Dim litem As keypair
		For Each litem In mitems
			If litem.key = item.key Then Exit Function
		Next
		Dim minst As New WMItem
		minst.Value = item
		Me.Controls.Add(minst)
		Me.setPosition(minst, Me.Controls.Count - 1)
		mitems.Add(item)
		Add = minst
	End Function

	Function Remove(ByVal delkey As keypair)
		Dim i As Integer
		Dim ff As WMItem
		For i = 0 To Me.Controls.Count - 1
			If CType(Me.Controls.Item(i), WMItem).Value.key = delkey.key Then
				ff = Me.Controls.Item(i)
				If i < Me.Controls.Count - 1 Then
					' The following control is laid out at the removed one's index, so it takes
					' over that spot.
					setPosition(Me.Controls.Item(i + 1), i)
					If i + 2 <= Me.Controls.Count - 1 Then
						Dim j As Integer
						For j = i + 2 To Me.Controls.Count - 1
							setPosition(Me.Controls.Item(j), j)
						Next
						Exit For
					End If
				End If
			End If
		Next
		Dim litem As keypair
		For Each litem In mitems
			If litem.key = delkey.key Then
				mitems.Remove(litem)
				Exit For
			End If
		Next
		Me.Controls.Remove(ff)
		Me.Refresh()
	End Function

End Class
