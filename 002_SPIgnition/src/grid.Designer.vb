Option Strict Off
Option Explicit On
Partial Class grid
    Inherits System.Windows.Forms.UserControl

	'UserControl reemplaza a Dispose para limpiar la lista de componentes.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Requerido por el Diseñador de Windows Forms
	Private components As System.ComponentModel.IContainer
	
	Public WithEvents txtgrd As System.Windows.Forms.TextBox
	Friend WithEvents grd As AxMSFlexGridLib.AxMSFlexGrid
	'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
	'Se puede modificar usando el Diseñador de Windows Forms.  
	'No lo modifique con el editor de código.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(grid))
        Me.txtgrd = New System.Windows.Forms.TextBox
        Me.grd = New AxMSFlexGridLib.AxMSFlexGrid
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtgrd
        '
        Me.txtgrd.AcceptsReturn = True
        Me.txtgrd.AutoSize = False
        Me.txtgrd.BackColor = System.Drawing.SystemColors.Window
        Me.txtgrd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtgrd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtgrd.Location = New System.Drawing.Point(32, 80)
        Me.txtgrd.MaxLength = 0
        Me.txtgrd.Name = "txtgrd"
        Me.txtgrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtgrd.Size = New System.Drawing.Size(83, 19)
        Me.txtgrd.TabIndex = 8
        Me.txtgrd.Text = "0"
        Me.txtgrd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtgrd.Visible = False
        '
        'grd
        '
        Me.grd.Location = New System.Drawing.Point(0, 0)
        Me.grd.Name = "grd"
        Me.grd.OcxState = CType(resources.GetObject("grd.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grd.Size = New System.Drawing.Size(152, 152)
        Me.grd.TabIndex = 9
        '
        'grid
        '
        Me.Controls.Add(Me.txtgrd)
        Me.Controls.Add(Me.grd)
        Me.Name = "grid"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
