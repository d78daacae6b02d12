<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRefractTimes
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose( ByVal disposing As Boolean )
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose( disposing )
    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents sprdTimes As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdTimes_Sheet1 As FarPoint.Win.Spread.SheetView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRefractTimes))
        Me.cmdClose = New System.Windows.Forms.Button
        Me.sprdTimes = New FarPoint.Win.Spread.FpSpread
        Me.sprdTimes_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.sprdTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdTimes_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(269, 533)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(60, 25)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "&Close"
        '
        'sprdTimes
        '
        Me.sprdTimes.Location = New System.Drawing.Point(79, 45)
        Me.sprdTimes.Name = "sprdTimes"
        Me.sprdTimes.Sheets.Add(Me.sprdTimes_Sheet1)
        Me.sprdTimes.Size = New System.Drawing.Size(440, 448)
        Me.sprdTimes.TabIndex = 1
        Me.sprdTimes.TabStop = False
        Me.sprdTimes.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        Me.sprdTimes.TabStripRatio = 0.5
        Me.sprdTimes.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        '
        'sprdTimes_Sheet1
        '
        Me.sprdTimes_Sheet1.Models = CType(resources.GetObject("sprdTimes_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.sprdTimes_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        Me.sprdTimes_Sheet1.SheetName = "Sheet1"
        '
        'frmRefractTimes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(599, 584)
        Me.Controls.Add(Me.sprdTimes)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRefractTimes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Refraction Times"
        CType(Me.sprdTimes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdTimes_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
