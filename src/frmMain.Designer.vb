Partial Class frmMain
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
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowTimes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowTimesRefraction As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowTimesReflection As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlot As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlotSeismogram As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlotTraceForm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlotRefractionCurve As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlotReflectionCurve As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAboutBackground As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAboutVersion As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuSep2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFilePrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep3 As System.Windows.Forms.MenuItem
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents mnuBar As System.Windows.Forms.ToolBar
    Friend WithEvents btnNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnListRefr As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnListRefl As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnPltSeis As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnChgWave As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnRefrTD As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnReflTD As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.MainMenu = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuFileNew = New System.Windows.Forms.MenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.MenuItem()
        Me.mnuFileSave = New System.Windows.Forms.MenuItem()
        Me.mnuFileSaveAs = New System.Windows.Forms.MenuItem()
        Me.mnuSep1 = New System.Windows.Forms.MenuItem()
        Me.mnuViewEdit = New System.Windows.Forms.MenuItem()
        Me.mnuSep2 = New System.Windows.Forms.MenuItem()
        Me.mnuFilePrint = New System.Windows.Forms.MenuItem()
        Me.mnuSep3 = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.mnuShowTimes = New System.Windows.Forms.MenuItem()
        Me.mnuShowTimesRefraction = New System.Windows.Forms.MenuItem()
        Me.mnuShowTimesReflection = New System.Windows.Forms.MenuItem()
        Me.mnuPlot = New System.Windows.Forms.MenuItem()
        Me.mnuPlotSeismogram = New System.Windows.Forms.MenuItem()
        Me.mnuPlotTraceForm = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.mnuPlotRefractionCurve = New System.Windows.Forms.MenuItem()
        Me.mnuPlotReflectionCurve = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.mnuAboutBackground = New System.Windows.Forms.MenuItem()
        Me.mnuAboutVersion = New System.Windows.Forms.MenuItem()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.PrintDoc = New System.Drawing.Printing.PrintDocument()
        Me.mnuBar = New System.Windows.Forms.ToolBar()
        Me.btnNew = New System.Windows.Forms.ToolBarButton()
        Me.btnOpen = New System.Windows.Forms.ToolBarButton()
        Me.btnSave = New System.Windows.Forms.ToolBarButton()
        Me.btnSep1 = New System.Windows.Forms.ToolBarButton()
        Me.btnListRefr = New System.Windows.Forms.ToolBarButton()
        Me.btnListRefl = New System.Windows.Forms.ToolBarButton()
        Me.btnSep2 = New System.Windows.Forms.ToolBarButton()
        Me.btnPltSeis = New System.Windows.Forms.ToolBarButton()
        Me.btnChgWave = New System.Windows.Forms.ToolBarButton()
        Me.btnSep3 = New System.Windows.Forms.ToolBarButton()
        Me.btnRefrTD = New System.Windows.Forms.ToolBarButton()
        Me.btnReflTD = New System.Windows.Forms.ToolBarButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar = New System.Windows.Forms.StatusBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuShowTimes, Me.mnuPlot, Me.mnuAbout})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileSave, Me.mnuFileSaveAs, Me.mnuSep1, Me.mnuViewEdit, Me.mnuSep2, Me.mnuFilePrint, Me.mnuSep3, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Index = 0
        Me.mnuFileNew.Text = "&New..."
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Index = 1
        Me.mnuFileOpen.Text = "&Open..."
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Enabled = False
        Me.mnuFileSave.Index = 2
        Me.mnuFileSave.Text = "&Save"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Enabled = False
        Me.mnuFileSaveAs.Index = 3
        Me.mnuFileSaveAs.Text = "Save&As..."
        '
        'mnuSep1
        '
        Me.mnuSep1.Index = 4
        Me.mnuSep1.Text = "-"
        '
        'mnuViewEdit
        '
        Me.mnuViewEdit.Enabled = False
        Me.mnuViewEdit.Index = 5
        Me.mnuViewEdit.Text = "&View and Edit..."
        '
        'mnuSep2
        '
        Me.mnuSep2.Index = 6
        Me.mnuSep2.Text = "-"
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Enabled = False
        Me.mnuFilePrint.Index = 7
        Me.mnuFilePrint.Text = "&Print Report..."
        '
        'mnuSep3
        '
        Me.mnuSep3.Index = 8
        Me.mnuSep3.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 9
        Me.mnuExit.Text = "E&xit"
        '
        'mnuShowTimes
        '
        Me.mnuShowTimes.Enabled = False
        Me.mnuShowTimes.Index = 1
        Me.mnuShowTimes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowTimesRefraction, Me.mnuShowTimesReflection})
        Me.mnuShowTimes.Text = "&Show Times"
        '
        'mnuShowTimesRefraction
        '
        Me.mnuShowTimesRefraction.Index = 0
        Me.mnuShowTimesRefraction.Text = "Ref&raction"
        '
        'mnuShowTimesReflection
        '
        Me.mnuShowTimesReflection.Index = 1
        Me.mnuShowTimesReflection.Text = "Ref&lection"
        '
        'mnuPlot
        '
        Me.mnuPlot.Enabled = False
        Me.mnuPlot.Index = 2
        Me.mnuPlot.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPlotSeismogram, Me.mnuPlotTraceForm, Me.MenuItem14, Me.mnuPlotRefractionCurve, Me.mnuPlotReflectionCurve})
        Me.mnuPlot.Text = "&Plot"
        '
        'mnuPlotSeismogram
        '
        Me.mnuPlotSeismogram.Index = 0
        Me.mnuPlotSeismogram.Text = "&Seismogram"
        '
        'mnuPlotTraceForm
        '
        Me.mnuPlotTraceForm.Index = 1
        Me.mnuPlotTraceForm.Text = "&Modify Trace Form"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 2
        Me.MenuItem14.Text = "-"
        '
        'mnuPlotRefractionCurve
        '
        Me.mnuPlotRefractionCurve.Index = 3
        Me.mnuPlotRefractionCurve.Text = "Ref&raction TD Curve"
        '
        'mnuPlotReflectionCurve
        '
        Me.mnuPlotReflectionCurve.Index = 4
        Me.mnuPlotReflectionCurve.Text = "Ref&lection TD Curve"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 3
        Me.mnuAbout.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAboutBackground, Me.mnuAboutVersion})
        Me.mnuAbout.Text = "&About"
        '
        'mnuAboutBackground
        '
        Me.mnuAboutBackground.Index = 0
        Me.mnuAboutBackground.Text = "&Background"
        '
        'mnuAboutVersion
        '
        Me.mnuAboutVersion.Index = 1
        Me.mnuAboutVersion.Text = "&Version"
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.FileName = "doc1"
        '
        'mnuBar
        '
        Me.mnuBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mnuBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnNew, Me.btnOpen, Me.btnSave, Me.btnSep1, Me.btnListRefr, Me.btnListRefl, Me.btnSep2, Me.btnPltSeis, Me.btnChgWave, Me.btnSep3, Me.btnRefrTD, Me.btnReflTD})
        Me.mnuBar.ButtonSize = New System.Drawing.Size(23, 22)
        Me.mnuBar.DropDownArrows = True
        Me.mnuBar.ImageList = Me.ImageList1
        Me.mnuBar.Location = New System.Drawing.Point(0, 0)
        Me.mnuBar.Name = "mnuBar"
        Me.mnuBar.ShowToolTips = True
        Me.mnuBar.Size = New System.Drawing.Size(1057, 29)
        Me.mnuBar.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.ImageIndex = 0
        Me.btnNew.ToolTipText = "Create a new data set"
        '
        'btnOpen
        '
        Me.btnOpen.ImageIndex = 1
        Me.btnOpen.ToolTipText = "Open an external data file"
        '
        'btnSave
        '
        Me.btnSave.ImageIndex = 2
        Me.btnSave.ToolTipText = "Save current data set to file"
        Me.btnSave.Visible = False
        '
        'btnSep1
        '
        Me.btnSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnListRefr
        '
        Me.btnListRefr.ImageIndex = 3
        Me.btnListRefr.ToolTipText = "Listing of refraction travel times"
        Me.btnListRefr.Visible = False
        '
        'btnListRefl
        '
        Me.btnListRefl.ImageIndex = 4
        Me.btnListRefl.ToolTipText = "Listing of reflection travel times"
        Me.btnListRefl.Visible = False
        '
        'btnSep2
        '
        Me.btnSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnPltSeis
        '
        Me.btnPltSeis.ImageIndex = 5
        Me.btnPltSeis.ToolTipText = "Plot synthetic seismogram"
        Me.btnPltSeis.Visible = False
        '
        'btnChgWave
        '
        Me.btnChgWave.ImageIndex = 6
        Me.btnChgWave.ToolTipText = "Change trace parameters"
        Me.btnChgWave.Visible = False
        '
        'btnSep3
        '
        Me.btnSep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnRefrTD
        '
        Me.btnRefrTD.ImageIndex = 7
        Me.btnRefrTD.ToolTipText = "Plot refraction time-distance curve"
        Me.btnRefrTD.Visible = False
        '
        'btnReflTD
        '
        Me.btnReflTD.ImageIndex = 8
        Me.btnReflTD.ToolTipText = "Plot reflection time-distance curve"
        Me.btnReflTD.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 704)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(1057, 22)
        Me.StatusBar.TabIndex = 22
        Me.StatusBar.Text = "Select a menu item"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 29)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1057, 675)
        Me.Panel1.TabIndex = 23
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(373, 576)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(307, 21)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Example City, Example State"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(373, 550)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(307, 21)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Example University"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(373, 498)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(307, 21)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Geoscience Research Unit"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(373, 524)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(307, 21)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Earth Sciences Faculty"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(322, 381)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(440, 47)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Developed by Jane Example"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(62, 253)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(929, 59)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Synthetic Field Seismogram Generator"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Arial", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(379, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(295, 94)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "SynSeis"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1057, 726)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.mnuBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SynSeis"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
