Option Strict Off
Option Explicit On

Partial Class frmAxesDim
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdAccept = New System.Windows.Forms.Button
		Me.lblYaxis = New System.Windows.Forms.Label
		Me.editXaxis = New System.Windows.Forms.TextBox
		Me.editYaxis = New System.Windows.Forms.TextBox
		Me.lblXaxis = New System.Windows.Forms.Label
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.chkSize = New System.Windows.Forms.CheckBox
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.Location = New System.Drawing.Point(183, 170)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(53, 24)
		Me.cmdCancel.TabIndex = 4
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdAccept.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAccept.Location = New System.Drawing.Point(105, 170)
		Me.cmdAccept.Name = "cmdAccept"
		Me.cmdAccept.Size = New System.Drawing.Size(53, 24)
		Me.cmdAccept.TabIndex = 3
		Me.cmdAccept.Text = "&Accept"
		Me.lblYaxis.BackColor = System.Drawing.Color.Transparent
		Me.lblYaxis.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblYaxis.Enabled = False
		Me.lblYaxis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblYaxis.ForeColor = System.Drawing.Color.Black
		Me.lblYaxis.Location = New System.Drawing.Point(51, 124)
		Me.lblYaxis.Name = "lblYaxis"
		Me.lblYaxis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblYaxis.Size = New System.Drawing.Size(196, 13)
		Me.lblYaxis.TabIndex = 13
		Me.lblYaxis.Text = "Geophone Axis Length in Inches:"
		Me.lblYaxis.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.editXaxis.BackColor = System.Drawing.SystemColors.ControlLight
		Me.editXaxis.Enabled = False
		Me.editXaxis.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.editXaxis.Location = New System.Drawing.Point(251, 88)
		Me.editXaxis.Name = "editXaxis"
		Me.editXaxis.Size = New System.Drawing.Size(44, 20)
		Me.editXaxis.TabIndex = 1
		Me.editXaxis.Text = ""
		Me.editYaxis.BackColor = System.Drawing.SystemColors.ControlLight
		Me.editYaxis.Enabled = False
		Me.editYaxis.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.editYaxis.Location = New System.Drawing.Point(251, 123)
		Me.editYaxis.Name = "editYaxis"
		Me.editYaxis.Size = New System.Drawing.Size(44, 20)
		Me.editYaxis.TabIndex = 2
		Me.editYaxis.Text = ""
		Me.lblXaxis.BackColor = System.Drawing.Color.Transparent
		Me.lblXaxis.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblXaxis.Enabled = False
		Me.lblXaxis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblXaxis.ForeColor = System.Drawing.Color.Black
		Me.lblXaxis.Location = New System.Drawing.Point(51, 90)
		Me.lblXaxis.Name = "lblXaxis"
		Me.lblXaxis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblXaxis.Size = New System.Drawing.Size(196, 13)
		Me.lblXaxis.TabIndex = 12
		Me.lblXaxis.Text = "Time Axis Length in Inches:"
		Me.lblXaxis.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkSize})
		Me.GroupBox1.Location = New System.Drawing.Point(29, 23)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(282, 47)
		Me.GroupBox1.TabIndex = 14
		Me.GroupBox1.TabStop = False
		Me.chkSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSize.Location = New System.Drawing.Point(25, 19)
		Me.chkSize.Name = "chkSize"
		Me.chkSize.Size = New System.Drawing.Size(235, 18)
		Me.chkSize.TabIndex = 0
		Me.chkSize.Text = "&Suggested: X axis = 5.5 in; Y axis = 3.5 in"
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(341, 232)
		Me.ControlBox = False
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.cmdCancel, Me.cmdAccept, Me.lblYaxis, Me.editXaxis, Me.editYaxis, Me.lblXaxis})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAxesDim"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Select X and Y Axes Dimensions"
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
	Public WithEvents lblYaxis As System.Windows.Forms.Label
	Friend WithEvents editXaxis As System.Windows.Forms.TextBox
	Friend WithEvents editYaxis As System.Windows.Forms.TextBox
	Public WithEvents lblXaxis As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents chkSize As System.Windows.Forms.CheckBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
#End Region 
End Class
