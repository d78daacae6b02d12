Partial Class frmWaveForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents picWaveForm As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdDraw As System.Windows.Forms.Button
    Friend WithEvents cmdDefault As System.Windows.Forms.Button
    Friend WithEvents cmdAccept As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents editAmp As System.Windows.Forms.TextBox
    Friend WithEvents editRange As System.Windows.Forms.TextBox
    Friend WithEvents editFreq As System.Windows.Forms.TextBox
    Friend WithEvents editLamda As System.Windows.Forms.TextBox
    Friend WithEvents optGrndRoll As System.Windows.Forms.RadioButton
    Friend WithEvents optAirSig As System.Windows.Forms.RadioButton
    Friend WithEvents optSeisSig As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.picWaveForm = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optGrndRoll = New System.Windows.Forms.RadioButton
        Me.optAirSig = New System.Windows.Forms.RadioButton
        Me.optSeisSig = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.editLamda = New System.Windows.Forms.TextBox
        Me.editFreq = New System.Windows.Forms.TextBox
        Me.editRange = New System.Windows.Forms.TextBox
        Me.editAmp = New System.Windows.Forms.TextBox
        Me.cmdDraw = New System.Windows.Forms.Button
        Me.cmdDefault = New System.Windows.Forms.Button
        Me.cmdAccept = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'picWaveForm
        '
        Me.picWaveForm.BackColor = System.Drawing.Color.Black
        Me.picWaveForm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picWaveForm.Location = New System.Drawing.Point(117, 118)
        Me.picWaveForm.Name = "picWaveForm"
        Me.picWaveForm.Size = New System.Drawing.Size(564, 144)
        Me.picWaveForm.TabIndex = 0
        Me.picWaveForm.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Red
        Me.lblTitle.Location = New System.Drawing.Point(193, 45)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(413, 35)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "Ground-Coupled Air Wave"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.optGrndRoll, Me.optAirSig, Me.optSeisSig})
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(117, 355)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(204, 141)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'optGrndRoll
        '
        Me.optGrndRoll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGrndRoll.Location = New System.Drawing.Point(25, 100)
        Me.optGrndRoll.Name = "optGrndRoll"
        Me.optGrndRoll.Size = New System.Drawing.Size(156, 20)
        Me.optGrndRoll.TabIndex = 2
        Me.optGrndRoll.Text = "Ground Roll"
        '
        'optAirSig
        '
        Me.optAirSig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAirSig.Location = New System.Drawing.Point(25, 62)
        Me.optAirSig.Name = "optAirSig"
        Me.optAirSig.Size = New System.Drawing.Size(156, 20)
        Me.optAirSig.TabIndex = 1
        Me.optAirSig.Text = "Ground-Coupled Air Wave"
        '
        'optSeisSig
        '
        Me.optSeisSig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSeisSig.Location = New System.Drawing.Point(25, 24)
        Me.optSeisSig.Name = "optSeisSig"
        Me.optSeisSig.Size = New System.Drawing.Size(156, 20)
        Me.optSeisSig.TabIndex = 0
        Me.optSeisSig.TabStop = True
        Me.optSeisSig.Text = "Seismic Signal"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label5, Me.Label4, Me.Label3, Me.Label2, Me.editLamda, Me.editFreq, Me.editRange, Me.editAmp})
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(477, 355)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(204, 141)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 101)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 21)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Signal Length (ms):"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 21)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Frequency (Hz):"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 21)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Sweep Time (ms):"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 21)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Amplitude:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'editLamda
        '
        Me.editLamda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.editLamda.Location = New System.Drawing.Point(128, 105)
        Me.editLamda.Name = "editLamda"
        Me.editLamda.Size = New System.Drawing.Size(48, 20)
        Me.editLamda.TabIndex = 6
        Me.editLamda.Text = ""
        '
        'editFreq
        '
        Me.editFreq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.editFreq.Location = New System.Drawing.Point(128, 76)
        Me.editFreq.Name = "editFreq"
        Me.editFreq.Size = New System.Drawing.Size(48, 20)
        Me.editFreq.TabIndex = 5
        Me.editFreq.Text = ""
        '
        'editRange
        '
        Me.editRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.editRange.Location = New System.Drawing.Point(128, 47)
        Me.editRange.Name = "editRange"
        Me.editRange.Size = New System.Drawing.Size(48, 20)
        Me.editRange.TabIndex = 4
        Me.editRange.Text = ""
        '
        'editAmp
        '
        Me.editAmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.editAmp.Location = New System.Drawing.Point(128, 18)
        Me.editAmp.Name = "editAmp"
        Me.editAmp.Size = New System.Drawing.Size(48, 20)
        Me.editAmp.TabIndex = 3
        Me.editAmp.Text = ""
        '
        'cmdDraw
        '
        Me.cmdDraw.Location = New System.Drawing.Point(147, 536)
        Me.cmdDraw.Name = "cmdDraw"
        Me.cmdDraw.Size = New System.Drawing.Size(60, 25)
        Me.cmdDraw.TabIndex = 7
        Me.cmdDraw.Text = "Redraw"
        '
        'cmdDefault
        '
        Me.cmdDefault.Location = New System.Drawing.Point(260, 536)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.Size = New System.Drawing.Size(165, 25)
        Me.cmdDefault.TabIndex = 8
        Me.cmdDefault.Text = "Return to Default Values"
        '
        'cmdAccept
        '
        Me.cmdAccept.Location = New System.Drawing.Point(478, 536)
        Me.cmdAccept.Name = "cmdAccept"
        Me.cmdAccept.Size = New System.Drawing.Size(60, 25)
        Me.cmdAccept.TabIndex = 9
        Me.cmdAccept.Text = "Accept"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(591, 536)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(60, 25)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "Cancel"
        '
        'frmWaveForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(799, 628)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdCancel, Me.cmdAccept, Me.cmdDefault, Me.cmdDraw, Me.GroupBox2, Me.GroupBox1, Me.lblTitle, Me.picWaveForm})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWaveForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modify Appearance of Waveform"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
