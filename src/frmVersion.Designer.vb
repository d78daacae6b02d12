Option Strict Off
Option Explicit On

Partial Class frmVersion
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblName = New System.Windows.Forms.Label
		Me.lblVersion = New System.Windows.Forms.Label
		Me.cmdClose = New System.Windows.Forms.Button
		Me.SuspendLayout()
		Me.lblName.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblName.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(192, Byte))
		Me.lblName.Location = New System.Drawing.Point(20, 20)
		Me.lblName.Name = "lblName"
		Me.lblName.Size = New System.Drawing.Size(260, 36)
		Me.lblName.TabIndex = 0
		Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVersion.Location = New System.Drawing.Point(20, 64)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.Size = New System.Drawing.Size(260, 20)
		Me.lblVersion.TabIndex = 1
		Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdClose.Location = New System.Drawing.Point(120, 104)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(60, 25)
		Me.cmdClose.TabIndex = 2
		Me.cmdClose.Text = "&Close"
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(300, 148)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdClose, Me.lblVersion, Me.lblName})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmVersion"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Version"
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
	Friend WithEvents lblName As System.Windows.Forms.Label
	Friend WithEvents lblVersion As System.Windows.Forms.Label
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
#End Region 
End Class
