Partial Class frmInput
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInput))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtProjTitle = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.comLayers = New System.Windows.Forms.ComboBox
        Me.frameUnits = New System.Windows.Forms.GroupBox
        Me.optMet = New System.Windows.Forms.RadioButton
        Me.optEng = New System.Windows.Forms.RadioButton
        Me.frameDT = New System.Windows.Forms.GroupBox
        Me.sprdLayerInput = New FarPoint.Win.Spread.FpSpread
        Me.sprdLayerInput_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.cmdAcceptLayInpt = New System.Windows.Forms.Button
        Me.optDep = New System.Windows.Forms.RadioButton
        Me.optThk = New System.Windows.Forms.RadioButton
        Me.frameGeoIntval = New System.Windows.Forms.GroupBox
        Me.sprdInterval2 = New FarPoint.Win.Spread.FpSpread
        Me.sprdInterval2_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.sprdInterval1 = New FarPoint.Win.Spread.FpSpread
        Me.sprdInterval1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.frameOpts = New System.Windows.Forms.GroupBox
        Me.optVar = New System.Windows.Forms.RadioButton
        Me.optConst = New System.Windows.Forms.RadioButton
        Me.frameOffset = New System.Windows.Forms.GroupBox
        Me.editOffset = New System.Windows.Forms.TextBox
        Me.editGeoInt = New System.Windows.Forms.TextBox
        Me.lblOffset = New System.Windows.Forms.Label
        Me.lblGeoInt = New System.Windows.Forms.Label
        Me.cmdCompTime = New System.Windows.Forms.Button
        Me.cmdAccept = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.sprdResults = New FarPoint.Win.Spread.FpSpread
        Me.sprdResults_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.sprdResults_Sheet2 = New FarPoint.Win.Spread.SheetView
        Me.frameUnits.SuspendLayout()
        Me.frameDT.SuspendLayout()
        CType(Me.sprdLayerInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdLayerInput_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameGeoIntval.SuspendLayout()
        CType(Me.sprdInterval2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdInterval2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdInterval1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdInterval1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameOpts.SuspendLayout()
        Me.frameOffset.SuspendLayout()
        CType(Me.sprdResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdResults_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdResults_Sheet2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Project Name:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtProjTitle
        '
        Me.txtProjTitle.Location = New System.Drawing.Point(111, 20)
        Me.txtProjTitle.Name = "txtProjTitle"
        Me.txtProjTitle.Size = New System.Drawing.Size(683, 20)
        Me.txtProjTitle.TabIndex = 0
        Me.txtProjTitle.Text = "Untitled"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(46, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Select Number of Interfaces:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comLayers
        '
        Me.comLayers.Location = New System.Drawing.Point(193, 77)
        Me.comLayers.Name = "comLayers"
        Me.comLayers.Size = New System.Drawing.Size(42, 21)
        Me.comLayers.TabIndex = 1
        '
        'frameUnits
        '
        Me.frameUnits.Controls.Add(Me.optMet)
        Me.frameUnits.Controls.Add(Me.optEng)
        Me.frameUnits.Enabled = False
        Me.frameUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameUnits.Location = New System.Drawing.Point(39, 131)
        Me.frameUnits.Name = "frameUnits"
        Me.frameUnits.Size = New System.Drawing.Size(213, 54)
        Me.frameUnits.TabIndex = 2
        Me.frameUnits.TabStop = False
        Me.frameUnits.Text = "Measurement Units"
        '
        'optMet
        '
        Me.optMet.Enabled = False
        Me.optMet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMet.Location = New System.Drawing.Point(129, 23)
        Me.optMet.Name = "optMet"
        Me.optMet.Size = New System.Drawing.Size(59, 18)
        Me.optMet.TabIndex = 4
        Me.optMet.Text = "&Metric"
        '
        'optEng
        '
        Me.optEng.Enabled = False
        Me.optEng.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEng.Location = New System.Drawing.Point(25, 23)
        Me.optEng.Name = "optEng"
        Me.optEng.Size = New System.Drawing.Size(86, 18)
        Me.optEng.TabIndex = 3
        Me.optEng.TabStop = True
        Me.optEng.Text = "&Engineering"
        '
        'frameDT
        '
        Me.frameDT.Controls.Add(Me.sprdLayerInput)
        Me.frameDT.Controls.Add(Me.cmdAcceptLayInpt)
        Me.frameDT.Controls.Add(Me.optDep)
        Me.frameDT.Controls.Add(Me.optThk)
        Me.frameDT.Enabled = False
        Me.frameDT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameDT.Location = New System.Drawing.Point(35, 251)
        Me.frameDT.Name = "frameDT"
        Me.frameDT.Size = New System.Drawing.Size(233, 302)
        Me.frameDT.TabIndex = 5
        Me.frameDT.TabStop = False
        Me.frameDT.Text = "Layer Input As"
        '
        'sprdLayerInput
        '
        Me.sprdLayerInput.Enabled = False
        Me.sprdLayerInput.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.sprdLayerInput.Location = New System.Drawing.Point(18, 58)
        Me.sprdLayerInput.Name = "sprdLayerInput"
        Me.sprdLayerInput.Sheets.Add(Me.sprdLayerInput_Sheet1)
        Me.sprdLayerInput.Size = New System.Drawing.Size(196, 174)
        Me.sprdLayerInput.TabIndex = 10
        Me.sprdLayerInput.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        Me.sprdLayerInput.TabStripRatio = 0.5
        Me.sprdLayerInput.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'sprdLayerInput_Sheet1
        '
        Me.sprdLayerInput_Sheet1.Models = CType(resources.GetObject("sprdLayerInput_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.sprdLayerInput_Sheet1.SheetName = "Sheet1"
        '
        'cmdAcceptLayInpt
        '
        Me.cmdAcceptLayInpt.Enabled = False
        Me.cmdAcceptLayInpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAcceptLayInpt.Location = New System.Drawing.Point(24, 255)
        Me.cmdAcceptLayInpt.Name = "cmdAcceptLayInpt"
        Me.cmdAcceptLayInpt.Size = New System.Drawing.Size(184, 25)
        Me.cmdAcceptLayInpt.TabIndex = 9
        Me.cmdAcceptLayInpt.Text = "Accept &Layer Input Variables"
        '
        'optDep
        '
        Me.optDep.Enabled = False
        Me.optDep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDep.Location = New System.Drawing.Point(139, 23)
        Me.optDep.Name = "optDep"
        Me.optDep.Size = New System.Drawing.Size(58, 19)
        Me.optDep.TabIndex = 7
        Me.optDep.Text = "&Depth"
        '
        'optThk
        '
        Me.optThk.Enabled = False
        Me.optThk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optThk.Location = New System.Drawing.Point(35, 23)
        Me.optThk.Name = "optThk"
        Me.optThk.Size = New System.Drawing.Size(77, 19)
        Me.optThk.TabIndex = 6
        Me.optThk.TabStop = True
        Me.optThk.Text = "&Thickness"
        '
        'frameGeoIntval
        '
        Me.frameGeoIntval.Controls.Add(Me.sprdInterval2)
        Me.frameGeoIntval.Controls.Add(Me.sprdInterval1)
        Me.frameGeoIntval.Controls.Add(Me.frameOpts)
        Me.frameGeoIntval.Enabled = False
        Me.frameGeoIntval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameGeoIntval.Location = New System.Drawing.Point(301, 55)
        Me.frameGeoIntval.Name = "frameGeoIntval"
        Me.frameGeoIntval.Size = New System.Drawing.Size(671, 179)
        Me.frameGeoIntval.TabIndex = 10
        Me.frameGeoIntval.TabStop = False
        Me.frameGeoIntval.Text = "Geophone Interval"
        '
        'sprdInterval2
        '
        Me.sprdInterval2.Location = New System.Drawing.Point(113, 123)
        Me.sprdInterval2.Name = "sprdInterval2"
        Me.sprdInterval2.Sheets.Add(Me.sprdInterval2_Sheet1)
        Me.sprdInterval2.Size = New System.Drawing.Size(444, 38)
        Me.sprdInterval2.TabIndex = 13
        Me.sprdInterval2.TabStripRatio = 0.5
        '
        'sprdInterval2_Sheet1
        '
        Me.sprdInterval2_Sheet1.SheetName = "Sheet1"
        '
        'sprdInterval1
        '
        Me.sprdInterval1.Location = New System.Drawing.Point(93, 67)
        Me.sprdInterval1.Name = "sprdInterval1"
        Me.sprdInterval1.Sheets.Add(Me.sprdInterval1_Sheet1)
        Me.sprdInterval1.Size = New System.Drawing.Size(484, 38)
        Me.sprdInterval1.TabIndex = 12
        Me.sprdInterval1.TabStripRatio = 0.5
        '
        'sprdInterval1_Sheet1
        '
        Me.sprdInterval1_Sheet1.SheetName = "Sheet1"
        '
        'frameOpts
        '
        Me.frameOpts.Controls.Add(Me.optVar)
        Me.frameOpts.Controls.Add(Me.optConst)
        Me.frameOpts.Location = New System.Drawing.Point(229, 11)
        Me.frameOpts.Name = "frameOpts"
        Me.frameOpts.Size = New System.Drawing.Size(213, 42)
        Me.frameOpts.TabIndex = 11
        Me.frameOpts.TabStop = False
        '
        'optVar
        '
        Me.optVar.Enabled = False
        Me.optVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVar.Location = New System.Drawing.Point(124, 15)
        Me.optVar.Name = "optVar"
        Me.optVar.Size = New System.Drawing.Size(69, 17)
        Me.optVar.TabIndex = 13
        Me.optVar.Text = "Variable"
        '
        'optConst
        '
        Me.optConst.Enabled = False
        Me.optConst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optConst.Location = New System.Drawing.Point(21, 15)
        Me.optConst.Name = "optConst"
        Me.optConst.Size = New System.Drawing.Size(69, 17)
        Me.optConst.TabIndex = 12
        Me.optConst.TabStop = True
        Me.optConst.Text = "Constant"
        '
        'frameOffset
        '
        Me.frameOffset.Controls.Add(Me.editOffset)
        Me.frameOffset.Controls.Add(Me.editGeoInt)
        Me.frameOffset.Controls.Add(Me.lblOffset)
        Me.frameOffset.Controls.Add(Me.lblGeoInt)
        Me.frameOffset.Enabled = False
        Me.frameOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameOffset.Location = New System.Drawing.Point(767, 251)
        Me.frameOffset.Name = "frameOffset"
        Me.frameOffset.Size = New System.Drawing.Size(205, 87)
        Me.frameOffset.TabIndex = 16
        Me.frameOffset.TabStop = False
        Me.frameOffset.Text = "Select Spacing"
        '
        'editOffset
        '
        Me.editOffset.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.editOffset.Enabled = False
        Me.editOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.editOffset.Location = New System.Drawing.Point(151, 52)
        Me.editOffset.Name = "editOffset"
        Me.editOffset.Size = New System.Drawing.Size(40, 20)
        Me.editOffset.TabIndex = 18
        Me.editOffset.Text = ""
        '
        'editGeoInt
        '
        Me.editGeoInt.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.editGeoInt.Enabled = False
        Me.editGeoInt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.editGeoInt.Location = New System.Drawing.Point(150, 22)
        Me.editGeoInt.Name = "editGeoInt"
        Me.editGeoInt.Size = New System.Drawing.Size(40, 20)
        Me.editGeoInt.TabIndex = 17
        Me.editGeoInt.Text = ""
        '
        'lblOffset
        '
        Me.lblOffset.Enabled = False
        Me.lblOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOffset.Location = New System.Drawing.Point(25, 53)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(125, 18)
        Me.lblOffset.TabIndex = 1
        Me.lblOffset.Text = "Shot Offset:"
        Me.lblOffset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGeoInt
        '
        Me.lblGeoInt.Enabled = False
        Me.lblGeoInt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeoInt.Location = New System.Drawing.Point(25, 23)
        Me.lblGeoInt.Name = "lblGeoInt"
        Me.lblGeoInt.Size = New System.Drawing.Size(125, 18)
        Me.lblGeoInt.TabIndex = 0
        Me.lblGeoInt.Text = "Geophone Interval:"
        Me.lblGeoInt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdCompTime
        '
        Me.cmdCompTime.Enabled = False
        Me.cmdCompTime.Location = New System.Drawing.Point(784, 378)
        Me.cmdCompTime.Name = "cmdCompTime"
        Me.cmdCompTime.Size = New System.Drawing.Size(158, 25)
        Me.cmdCompTime.TabIndex = 19
        Me.cmdCompTime.Text = "Com&pute Times"
        '
        'cmdAccept
        '
        Me.cmdAccept.Enabled = False
        Me.cmdAccept.Location = New System.Drawing.Point(784, 423)
        Me.cmdAccept.Name = "cmdAccept"
        Me.cmdAccept.Size = New System.Drawing.Size(158, 25)
        Me.cmdAccept.TabIndex = 21
        Me.cmdAccept.Text = "&Accept and Close"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(834, 468)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(60, 25)
        Me.cmdCancel.TabIndex = 22
        Me.cmdCancel.Text = "&Cancel"
        '
        'sprdResults
        '
        Me.sprdResults.Location = New System.Drawing.Point(301, 257)
        Me.sprdResults.Name = "sprdResults"
        Me.sprdResults.Sheets.Add(Me.sprdResults_Sheet1)
        Me.sprdResults.Sheets.Add(Me.sprdResults_Sheet2)
        Me.sprdResults.Size = New System.Drawing.Size(433, 292)
        Me.sprdResults.TabIndex = 23
        Me.sprdResults.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.AsNeeded
        Me.sprdResults.TabStripRatio = 0.5
        '
        'sprdResults_Sheet1
        '
        Me.sprdResults_Sheet1.Models = CType(resources.GetObject("sprdResults_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.sprdResults_Sheet1.SheetName = "Refraction"
        '
        'sprdResults_Sheet2
        '
        Me.sprdResults_Sheet2.Models = CType(resources.GetObject("sprdResults_Sheet2.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.sprdResults_Sheet2.SheetName = "Reflection"
        '
        'frmInput
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1016, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.sprdResults)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdAccept)
        Me.Controls.Add(Me.cmdCompTime)
        Me.Controls.Add(Me.frameOffset)
        Me.Controls.Add(Me.frameGeoIntval)
        Me.Controls.Add(Me.frameDT)
        Me.Controls.Add(Me.frameUnits)
        Me.Controls.Add(Me.comLayers)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtProjTitle)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Model Data Entry"
        Me.frameUnits.ResumeLayout(False)
        Me.frameDT.ResumeLayout(False)
        CType(Me.sprdLayerInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdLayerInput_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameGeoIntval.ResumeLayout(False)
        CType(Me.sprdInterval2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdInterval2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdInterval1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdInterval1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameOpts.ResumeLayout(False)
        Me.frameOffset.ResumeLayout(False)
        CType(Me.sprdResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdResults_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdResults_Sheet2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProjTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents comLayers As System.Windows.Forms.ComboBox
    Friend WithEvents frameUnits As System.Windows.Forms.GroupBox
    Friend WithEvents frameDT As System.Windows.Forms.GroupBox
    Friend WithEvents frameGeoIntval As System.Windows.Forms.GroupBox
    Friend WithEvents frameOffset As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCompTime As System.Windows.Forms.Button
    Friend WithEvents cmdAccept As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents optEng As System.Windows.Forms.RadioButton
    Friend WithEvents optMet As System.Windows.Forms.RadioButton
    Friend WithEvents optThk As System.Windows.Forms.RadioButton
    Friend WithEvents optDep As System.Windows.Forms.RadioButton
    Friend WithEvents lblGeoInt As System.Windows.Forms.Label
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    Friend WithEvents editGeoInt As System.Windows.Forms.TextBox
    Friend WithEvents editOffset As System.Windows.Forms.TextBox
    Friend WithEvents cmdAcceptLayInpt As System.Windows.Forms.Button
    Friend WithEvents frameOpts As System.Windows.Forms.GroupBox
    Friend WithEvents optVar As System.Windows.Forms.RadioButton
    Friend WithEvents optConst As System.Windows.Forms.RadioButton
    Friend WithEvents sprdLayerInput As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdResults As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdInterval1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdInterval1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents sprdInterval2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdInterval2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents sprdLayerInput_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents sprdResults_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents sprdResults_Sheet2 As FarPoint.Win.Spread.SheetView
#End Region
End Class
