Option Strict Off
Option Explicit On

Partial Class frmSelPrnt
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdAccept = New System.Windows.Forms.Button
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.optTDOnly = New System.Windows.Forms.RadioButton
		Me.optTDInfo = New System.Windows.Forms.RadioButton
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.Location = New System.Drawing.Point(183, 120)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(53, 24)
		Me.cmdCancel.TabIndex = 2
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdAccept.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAccept.Location = New System.Drawing.Point(105, 120)
		Me.cmdAccept.Name = "cmdAccept"
		Me.cmdAccept.Size = New System.Drawing.Size(53, 24)
		Me.cmdAccept.TabIndex = 1
		Me.cmdAccept.Text = "&Accept"
		Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.optTDOnly, Me.optTDInfo})
		Me.GroupBox1.Location = New System.Drawing.Point(29, 23)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(282, 77)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Print"
		Me.optTDOnly.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTDOnly.Location = New System.Drawing.Point(25, 21)
		Me.optTDOnly.Name = "optTDOnly"
		Me.optTDOnly.Size = New System.Drawing.Size(235, 18)
		Me.optTDOnly.TabIndex = 0
		Me.optTDOnly.Text = "&Time-distance curve only"
		Me.optTDInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTDInfo.Location = New System.Drawing.Point(25, 46)
		Me.optTDInfo.Name = "optTDInfo"
		Me.optTDInfo.Size = New System.Drawing.Size(235, 18)
		Me.optTDInfo.TabIndex = 1
		Me.optTDInfo.Text = "Curve with &model information"
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(341, 168)
		Me.ControlBox = False
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.cmdCancel, Me.cmdAccept})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSelPrnt"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Select What to Print"
		Me.GroupBox1.ResumeLayout(False)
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
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdAccept As System.Windows.Forms.Button
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents optTDOnly As System.Windows.Forms.RadioButton
	Friend WithEvents optTDInfo As System.Windows.Forms.RadioButton
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
#End Region 
End Class
