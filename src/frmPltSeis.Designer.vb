Partial Class frmPltSeis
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

    Friend WithEvents picSeis As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents frameAnalysis As System.Windows.Forms.GroupBox
    Friend WithEvents editSweep As System.Windows.Forms.TextBox
    Friend WithEvents editDelay As System.Windows.Forms.TextBox
    Friend WithEvents cmdDraw As System.Windows.Forms.Button
    Friend WithEvents chkRefract As System.Windows.Forms.CheckBox
    Friend WithEvents chkReflect As System.Windows.Forms.CheckBox
    Friend WithEvents optFor As System.Windows.Forms.RadioButton
    Friend WithEvents optRev As System.Windows.Forms.RadioButton
    Friend WithEvents optWiggle As System.Windows.Forms.RadioButton
    Friend WithEvents optVariable As System.Windows.Forms.RadioButton
    Friend WithEvents chkGrndRoll As System.Windows.Forms.CheckBox
    Friend WithEvents chkAirWave As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents framePrntSel As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents optSeisShortRept As System.Windows.Forms.RadioButton
    Friend WithEvents optSeisOnly As System.Windows.Forms.RadioButton
    Friend WithEvents PageSetupDialog As System.Windows.Forms.PageSetupDialog
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.picSeis = New System.Windows.Forms.PictureBox
        Me.frameAnalysis = New System.Windows.Forms.GroupBox
        Me.chkReflect = New System.Windows.Forms.CheckBox
        Me.chkRefract = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optRev = New System.Windows.Forms.RadioButton
        Me.optFor = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.optVariable = New System.Windows.Forms.RadioButton
        Me.optWiggle = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkGrndRoll = New System.Windows.Forms.CheckBox
        Me.chkAirWave = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.editSweep = New System.Windows.Forms.TextBox
        Me.editDelay = New System.Windows.Forms.TextBox
        Me.cmdDraw = New System.Windows.Forms.Button
        Me.PrintDoc = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog = New System.Windows.Forms.PrintDialog
        Me.cmdClose = New System.Windows.Forms.Button
        Me.framePrntSel = New System.Windows.Forms.GroupBox
        Me.optSeisShortRept = New System.Windows.Forms.RadioButton
        Me.optSeisOnly = New System.Windows.Forms.RadioButton
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.PageSetupDialog = New System.Windows.Forms.PageSetupDialog
        Me.frameAnalysis.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.framePrntSel.SuspendLayout()
        Me.SuspendLayout()
        '
        'picSeis
        '
        Me.picSeis.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
        Me.picSeis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picSeis.Location = New System.Drawing.Point(317, 43)
        Me.picSeis.Name = "picSeis"
        Me.picSeis.Size = New System.Drawing.Size(602, 594)
        Me.picSeis.TabIndex = 0
        Me.picSeis.TabStop = False
        '
        'frameAnalysis
        '
        Me.frameAnalysis.Controls.Add(Me.chkReflect)
        Me.frameAnalysis.Controls.Add(Me.chkRefract)
        Me.frameAnalysis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameAnalysis.Location = New System.Drawing.Point(40, 19)
        Me.frameAnalysis.Name = "frameAnalysis"
        Me.frameAnalysis.Size = New System.Drawing.Size(158, 77)
        Me.frameAnalysis.TabIndex = 1
        Me.frameAnalysis.TabStop = False
        Me.frameAnalysis.Text = "Analysis Type"
        '
        'chkReflect
        '
        Me.chkReflect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReflect.Location = New System.Drawing.Point(19, 48)
        Me.chkReflect.Name = "chkReflect"
        Me.chkReflect.Size = New System.Drawing.Size(87, 15)
        Me.chkReflect.TabIndex = 1
        Me.chkReflect.Text = "Reflection"
        '
        'chkRefract
        '
        Me.chkRefract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRefract.Location = New System.Drawing.Point(19, 23)
        Me.chkRefract.Name = "chkRefract"
        Me.chkRefract.Size = New System.Drawing.Size(85, 15)
        Me.chkRefract.TabIndex = 0
        Me.chkRefract.Text = "Refraction"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optRev)
        Me.GroupBox2.Controls.Add(Me.optFor)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(41, 107)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(158, 77)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Direction of Line"
        '
        'optRev
        '
        Me.optRev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRev.Location = New System.Drawing.Point(19, 48)
        Me.optRev.Name = "optRev"
        Me.optRev.Size = New System.Drawing.Size(71, 16)
        Me.optRev.TabIndex = 1
        Me.optRev.Text = "Reverse"
        '
        'optFor
        '
        Me.optFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFor.Location = New System.Drawing.Point(19, 23)
        Me.optFor.Name = "optFor"
        Me.optFor.Size = New System.Drawing.Size(68, 16)
        Me.optFor.TabIndex = 0
        Me.optFor.Text = "Forward"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optVariable)
        Me.GroupBox3.Controls.Add(Me.optWiggle)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(41, 195)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(158, 77)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Trace Style"
        '
        'optVariable
        '
        Me.optVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVariable.Location = New System.Drawing.Point(19, 48)
        Me.optVariable.Name = "optVariable"
        Me.optVariable.Size = New System.Drawing.Size(92, 16)
        Me.optVariable.TabIndex = 1
        Me.optVariable.Text = "Variable Area"
        '
        'optWiggle
        '
        Me.optWiggle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWiggle.Location = New System.Drawing.Point(19, 23)
        Me.optWiggle.Name = "optWiggle"
        Me.optWiggle.Size = New System.Drawing.Size(73, 16)
        Me.optWiggle.TabIndex = 0
        Me.optWiggle.Text = "Wiggle"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkGrndRoll)
        Me.GroupBox4.Controls.Add(Me.chkAirWave)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(42, 283)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(158, 77)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Add/Remove"
        '
        'chkGrndRoll
        '
        Me.chkGrndRoll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGrndRoll.Location = New System.Drawing.Point(19, 48)
        Me.chkGrndRoll.Name = "chkGrndRoll"
        Me.chkGrndRoll.Size = New System.Drawing.Size(92, 15)
        Me.chkGrndRoll.TabIndex = 1
        Me.chkGrndRoll.Text = "Ground Roll"
        '
        'chkAirWave
        '
        Me.chkAirWave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAirWave.Location = New System.Drawing.Point(19, 23)
        Me.chkAirWave.Name = "chkAirWave"
        Me.chkAirWave.Size = New System.Drawing.Size(78, 15)
        Me.chkAirWave.TabIndex = 0
        Me.chkAirWave.Text = "Air Wave"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(46, 371)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 18)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Sweep Time (ms):"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(44, 401)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 18)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Delay Time (ms):"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'editSweep
        '
        Me.editSweep.Location = New System.Drawing.Point(150, 372)
        Me.editSweep.Name = "editSweep"
        Me.editSweep.Size = New System.Drawing.Size(47, 20)
        Me.editSweep.TabIndex = 7
        Me.editSweep.Text = ""
        '
        'editDelay
        '
        Me.editDelay.Location = New System.Drawing.Point(150, 401)
        Me.editDelay.Name = "editDelay"
        Me.editDelay.Size = New System.Drawing.Size(47, 20)
        Me.editDelay.TabIndex = 8
        Me.editDelay.Text = ""
        '
        'cmdDraw
        '
        Me.cmdDraw.Location = New System.Drawing.Point(42, 439)
        Me.cmdDraw.Name = "cmdDraw"
        Me.cmdDraw.Size = New System.Drawing.Size(158, 25)
        Me.cmdDraw.TabIndex = 9
        Me.cmdDraw.Text = "&Draw Seismogram"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(89, 660)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(60, 25)
        Me.cmdClose.TabIndex = 11
        Me.cmdClose.Text = "&Close"
        '
        'framePrntSel
        '
        Me.framePrntSel.Controls.Add(Me.optSeisShortRept)
        Me.framePrntSel.Controls.Add(Me.optSeisOnly)
        Me.framePrntSel.Controls.Add(Me.cmdPrint)
        Me.framePrntSel.Enabled = False
        Me.framePrntSel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.framePrntSel.Location = New System.Drawing.Point(17, 487)
        Me.framePrntSel.Name = "framePrntSel"
        Me.framePrntSel.Size = New System.Drawing.Size(207, 141)
        Me.framePrntSel.TabIndex = 12
        Me.framePrntSel.TabStop = False
        Me.framePrntSel.Text = "Printout Selection"
        '
        'optSeisShortRept
        '
        Me.optSeisShortRept.Enabled = False
        Me.optSeisShortRept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSeisShortRept.Location = New System.Drawing.Point(18, 49)
        Me.optSeisShortRept.Name = "optSeisShortRept"
        Me.optSeisShortRept.Size = New System.Drawing.Size(175, 19)
        Me.optSeisShortRept.TabIndex = 13
        Me.optSeisShortRept.Text = "&Seismogram and Short Report"
        '
        'optSeisOnly
        '
        Me.optSeisOnly.Enabled = False
        Me.optSeisOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSeisOnly.Location = New System.Drawing.Point(18, 23)
        Me.optSeisOnly.Name = "optSeisOnly"
        Me.optSeisOnly.Size = New System.Drawing.Size(129, 19)
        Me.optSeisOnly.TabIndex = 12
        Me.optSeisOnly.Text = "Seismogram &Only"
        '
        'cmdPrint
        '
        Me.cmdPrint.Enabled = False
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Location = New System.Drawing.Point(24, 88)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(158, 25)
        Me.cmdPrint.TabIndex = 11
        Me.cmdPrint.Text = "&Print Selection"
        '
        'frmPltSeis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(986, 736)
        Me.Controls.Add(Me.framePrntSel)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDraw)
        Me.Controls.Add(Me.editDelay)
        Me.Controls.Add(Me.editSweep)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.frameAnalysis)
        Me.Controls.Add(Me.picSeis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPltSeis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Plot of Synthetic Field Seismogram"
        Me.frameAnalysis.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.framePrntSel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
