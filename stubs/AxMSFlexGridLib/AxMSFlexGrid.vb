' Stand-in for the AxMSFlexGridLib.AxMSFlexGrid ActiveX grid, which can't be had here: a plain
' grid control with only the members that SP-Ignition's grid control calls. Sizes and positions
' are in twips, 15 to a pixel; row 0 and column 0 are fixed cells. It does not scroll.
Option Strict Off
Option Explicit On
Public Class AxMSFlexGrid
    Inherits Control
    Implements System.ComponentModel.ISupportInitialize

    Public Event ClickEvent As EventHandler
    Public Event RowColChange As EventHandler

    Private Const FixedCols As Integer = 1
    Private Const AnchoDefecto As Integer = 960
    Private Const AltoFila As Integer = 240

    Private textos As New Dictionary(Of Point, String)
    Private colores As New Dictionary(Of Point, Color)
    Private anchos As New Dictionary(Of Integer, Integer)
    Private m_Rows As Integer = 2
    Private m_Cols As Integer = 2
    Private m_Row As Integer = 1
    Private m_Col As Integer = 1

    ' The designer's persisted state; the stand-in keeps none.
    Public Property OcxState As AxHost.State
    Public Property FixedRows As Integer = 1

    Public Property Rows() As Integer
        Get
            Rows = m_Rows
        End Get
        Set(ByVal Value As Integer)
            m_Rows = Value
            Recortar()
        End Set
    End Property

    Public Property Cols() As Integer
        Get
            Cols = m_Cols
        End Get
        Set(ByVal Value As Integer)
            m_Cols = Value
            Recortar()
        End Set
    End Property

    ''' <summary>
    ''' Any value is stored here, even outside 0 to Rows - 1, and no RowColChange is raised; the
    ''' real grid raises an error for a row out of range.
    ''' </summary>
    Public Property Row() As Integer
        Get
            Row = m_Row
        End Get
        Set(ByVal Value As Integer)
            m_Row = Value
            Invalidate()
        End Set
    End Property

    Public Property Col() As Integer
        Get
            Col = m_Col
        End Get
        Set(ByVal Value As Integer)
            m_Col = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Cells outside Rows and Cols read as an empty string and take writes here, where the real
    ''' grid raises a subscript error.
    ''' </summary>
    Public Property TextMatrix(ByVal r As Integer, ByVal c As Integer) As String
        Get
            If Not textos.TryGetValue(New Point(c, r), TextMatrix) Then TextMatrix = ""
        End Get
        Set(ByVal Value As String)
            textos(New Point(c, r)) = Value
            Invalidate()
        End Set
    End Property

    ' The current cell's text.
    Public Shadows Property Text() As String
        Get
            Text = TextMatrix(m_Row, m_Col)
        End Get
        Set(ByVal Value As String)
            TextMatrix(m_Row, m_Col) = Value
        End Set
    End Property

    ' The current cell's background; Color.Empty when it has none of its own.
    Public Property CellBackColor() As Color
        Get
            colores.TryGetValue(New Point(m_Col, m_Row), CellBackColor)
        End Get
        Set(ByVal Value As Color)
            colores(New Point(m_Col, m_Row)) = Value
            Invalidate()
        End Set
    End Property

    Public Property ColWidth(ByVal c As Integer) As Integer
        Get
            If Not anchos.TryGetValue(c, ColWidth) Then ColWidth = AnchoDefecto
        End Get
        Set(ByVal Value As Integer)
            anchos(c) = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Every row is fixed here at 240 twips and cannot be changed, unlike the real grid, which lets
    ''' each row's height be set.
    ''' </summary>
    Public ReadOnly Property RowHeight(ByVal r As Integer) As Integer
        Get
            RowHeight = AltoFila
        End Get
    End Property

    Public ReadOnly Property ColPos(ByVal c As Integer) As Integer
        Get
            ColPos = 0
            For i As Integer = 0 To c - 1
                ColPos += ColWidth(i)
            Next
        End Get
    End Property

    Public ReadOnly Property RowPos(ByVal r As Integer) As Integer
        Get
            RowPos = r * AltoFila
        End Get
    End Property

    ' Adds a last row; its columns are split at tab.
    Public Sub AddItem(ByVal item As String)
        Dim partes() As String = Split(item, vbTab)
        m_Rows += 1
        For c As Integer = 0 To Math.Min(partes.Length, m_Cols) - 1
            textos(New Point(c, m_Rows - 1)) = partes(c)
        Next
        Invalidate()
    End Sub

    ' Drops the text and colours of the cells beyond Rows and Cols.
    Private Sub Recortar()
        For Each p As Point In New List(Of Point)(textos.Keys)
            If p.Y >= m_Rows Or p.X >= m_Cols Then textos.Remove(p)
        Next
        For Each p As Point In New List(Of Point)(colores.Keys)
            If p.Y >= m_Rows Or p.X >= m_Cols Then colores.Remove(p)
        Next
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim caja As Rectangle
        Dim fondo As Color
        For r As Integer = 0 To m_Rows - 1
            For c As Integer = 0 To m_Cols - 1
                caja = New Rectangle(ColPos(c) \ 15, RowPos(r) \ 15, ColWidth(c) \ 15, RowHeight(r) \ 15)
                If r < FixedRows Or c < FixedCols Then
                    fondo = SystemColors.Control
                ElseIf Not colores.TryGetValue(New Point(c, r), fondo) Then
                    fondo = SystemColors.Window
                End If
                Using pincel As New SolidBrush(fondo)
                    e.Graphics.FillRectangle(pincel, caja)
                End Using
                e.Graphics.DrawRectangle(SystemPens.ControlDark, caja)
                TextRenderer.DrawText(e.Graphics, TextMatrix(r, c), Font, caja, ForeColor, TextFormatFlags.VerticalCenter)
                If r = m_Row And c = m_Col Then ControlPaint.DrawFocusRectangle(e.Graphics, caja)
            Next
        Next
        MyBase.OnPaint(e)
    End Sub

    ' A click on a cell that is not fixed makes it current, then raises ClickEvent.
    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        Dim r, c As Integer
        MyBase.OnMouseClick(e)
        r = e.Y * 15 \ AltoFila
        Do While c < m_Cols - 1 And e.X * 15 >= ColPos(c + 1)
            c += 1
        Loop
        If r < FixedRows Or r >= m_Rows Or c < FixedCols Or e.X * 15 >= ColPos(m_Cols) Then Exit Sub
        If r <> m_Row Or c <> m_Col Then
            Row = r
            Col = c
            RaiseEvent RowColChange(Me, EventArgs.Empty)
        End If
        RaiseEvent ClickEvent(Me, EventArgs.Empty)
    End Sub

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub

End Class
