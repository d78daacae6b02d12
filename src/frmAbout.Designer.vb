Option Strict Off
Option Explicit On

Partial Class frmAbout
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.TxtAbout = New System.Windows.Forms.TextBox
		Me.cmdClose = New System.Windows.Forms.Button
		Me.SuspendLayout()
		Me.TxtAbout.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
		Me.TxtAbout.Location = New System.Drawing.Point(29, 19)
		Me.TxtAbout.Multiline = True
		Me.TxtAbout.Name = "TxtAbout"
		Me.TxtAbout.ReadOnly = True
		Me.TxtAbout.Size = New System.Drawing.Size(407, 236)
		Me.TxtAbout.TabIndex = 0
		Me.TxtAbout.TabStop = False
		Me.TxtAbout.Text = ""
		Me.cmdClose.Location = New System.Drawing.Point(202, 275)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(60, 25)
		Me.cmdClose.TabIndex = 1
		Me.cmdClose.Text = "&Close"
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(465, 326)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdClose, Me.TxtAbout})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAbout"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Background"
		Me.ResumeLayout(False)
	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents TxtAbout As System.Windows.Forms.TextBox
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
#End Region 
End Class
