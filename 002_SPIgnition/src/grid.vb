' Wraps a grid control with a text box laid over the current cell so that cells can be edited in
' place. A click on the grid shows the box when editable is set, filled with the cell's text.
' Enter copies the text back to the cell, hides the box and raises ValidateText, while Escape
' hides it without writing. Moving to another cell while the box is shown moves the box along and
' raises RowColChange. The remaining properties pass through to the grid, and some of them clamp
' low values first.
Option Strict Off
Option Explicit On
Public Class grid
	
	
	
	
	''' <summary>
	''' Must be True for a click to open the edit box; when it is False, clicks never show the box.
	''' </summary>
	Public editable As Boolean
	
	Public Event RowColChange()
	Public Event ValidateText()
	
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		'Add any initialization after the InitializeComponent() call
		
		AddHandler txtgrd.KeyDown, AddressOf txtgrd_KeyDown
	End Sub
	
	Private Sub ActivaCaja()

        If Not editable Then Exit Sub
        Me.txtgrd.Text = Me.grd.Text
        Me.txtgrd.Visible = True
        Me.txtgrd.BringToFront()
        Me.txtgrd.Focus()
        Me.txtgrd.SelectionStart = 0
        ' Selecting all of the text lets typing replace the cell's old value.
        Me.txtgrd.SelectionLength = Len(Me.txtgrd.Text)
        ' The grid's positions and sizes are divided by 15 and then nudged, so a column at 1500
        ' that is 1200 wide gives the box an x of 103 and a width of 79.
        Me.txtgrd.SetBounds(Me.grd.ColPos(Me.grd.Col) / 15 + 3, Me.grd.RowPos(Me.grd.Row) / 15 + 2, Me.grd.ColWidth(Me.grd.Col) / 15 - 1, Me.grd.RowHeight(Me.grd.Row) / 15)
    End Sub
	
	Private Sub OcultaCaja()
		Me.txtgrd.Visible = False
	End Sub
	
	' Enter writes the box's text into the current cell; Escape only hides the box.
	Private Sub txtgrd_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
		Select Case eventArgs.KeyCode
			Case Keys.Return
				Me.grd.Text = Me.txtgrd.Text
				OcultaCaja()
				RaiseEvent ValidateText()
			Case Keys.Escape
				OcultaCaja()
		End Select
	End Sub
	
	Private Sub grd_ClickEvent(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles grd.ClickEvent
		ActivaCaja()
	End Sub
	
	Private Sub grd_RowColChange(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles grd.RowColChange
		
		' The box follows the cursor only while editing, so RowColChange is raised only then.
		If Not Me.txtgrd.Visible Then Exit Sub
		ActivaCaja()
		RaiseEvent RowColChange()
		
	End Sub
	
	Public Property Row() As Integer
		Get
			Row = Me.Grd.Row
		End Get
		Set(ByVal Value As Integer)
			' Row clamps to 0, while Col, Cols and FixedRows clamp to 1, and Rows is passed on
			' unchanged.
			If Value < 0 Then Value = 0
			Me.Grd.Row = Value
		End Set
	End Property
	
	
	Public Property Rows() As Integer
		Get
			Rows = Me.Grd.Rows
		End Get
		Set(ByVal Value As Integer)
			Me.Grd.Rows = Value
		End Set
	End Property
	
    Default Public Property TextMatrix(ByVal i As Integer, ByVal j As Integer) As String
        Get
            TextMatrix = Me.Grd.TextMatrix(i, j)
        End Get
        Set(ByVal Value As String)
            Me.Grd.TextMatrix(i, j) = Value
        End Set
    End Property
	
    Public Property ColWidth(ByVal col As Integer) As Integer
        Get
            ColWidth = Me.Grd.ColWidth(col)
        End Get
        Set(ByVal Value As Integer)
            Me.Grd.ColWidth(col) = Value
        End Set
    End Property
	
	Public Sub AddItem(ByVal item As String)
		Me.Grd.AddItem(item)
	End Sub
	
	Private Sub grid_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		' Keeps the grid filling the whole control.
		Me.grd.Height = Me.Height
		Me.grd.Width = Me.Width
	End Sub
	

	Public Property Cols() As Integer
		Get
			Cols = Me.Grd.Cols
		End Get
		Set(ByVal Value As Integer)
			If Value < 1 Then Value = 1
			Me.Grd.Cols = Value
		End Set
	End Property
	
	Public Property Col() As Integer
		Get
			Col = Me.Grd.Col
		End Get
		Set(ByVal Value As Integer)
			If Value < 1 Then Value = 1
			Me.Grd.Col = Value
		End Set
	End Property
	
	Public Property CellBackColor() As System.Drawing.Color
		Get
            CellBackColor = Me.grd.CellBackColor
		End Get
		Set(ByVal Value As System.Drawing.Color)
            Me.grd.CellBackColor = Value
		End Set
	End Property
	Public Property FixedRows() As Integer
		Get
			FixedRows = Me.Grd.FixedRows
		End Get
		Set(ByVal Value As Integer)
			If Value < 1 Then Value = 1
			Me.Grd.FixedRows = Value
		End Set
	End Property
	
	Public Property key() As String
		Get
			' Column 0 of the current row is read lowercased but written as given, so setting
			' "ABC" reads back as "abc".
			key = LCase(Me.Grd.TextMatrix(Me.Grd.Row, 0))
		End Get
		Set(ByVal Value As String)
			Me.Grd.TextMatrix(Me.Grd.Row, 0) = Value
		End Set
	End Property
	
End Class
