<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRefractTD
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents picTD As System.Windows.Forms.PictureBox
    Friend WithEvents panGeoNum As System.Windows.Forms.Panel
    Friend WithEvents panOffset As System.Windows.Forms.Panel
    Friend WithEvents panArrTime As System.Windows.Forms.Panel
    Friend WithEvents panGeoStatus As System.Windows.Forms.Panel
    Friend WithEvents panLayerNum As System.Windows.Forms.Panel
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents lblGeoNum As System.Windows.Forms.Label
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    Friend WithEvents lblArrTime As System.Windows.Forms.Label
    Friend WithEvents lblLayerNum As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblLegend As System.Windows.Forms.Label
    Friend WithEvents PageSetupDialog As System.Windows.Forms.PageSetupDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picTD = New System.Windows.Forms.PictureBox
        Me.panGeoNum = New System.Windows.Forms.Panel
        Me.lblGeoNum = New System.Windows.Forms.Label
        Me.panOffset = New System.Windows.Forms.Panel
        Me.lblOffset = New System.Windows.Forms.Label
        Me.panArrTime = New System.Windows.Forms.Panel
        Me.lblArrTime = New System.Windows.Forms.Label
        Me.panGeoStatus = New System.Windows.Forms.Panel
        Me.lblStatus = New System.Windows.Forms.Label
        Me.panLayerNum = New System.Windows.Forms.Panel
        Me.lblLayerNum = New System.Windows.Forms.Label
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.PrintDialog = New System.Windows.Forms.PrintDialog
        Me.PrintDoc = New System.Drawing.Printing.PrintDocument
        Me.lblLegend = New System.Windows.Forms.Label
        Me.PageSetupDialog = New System.Windows.Forms.PageSetupDialog
        Me.panGeoNum.SuspendLayout()
        Me.panOffset.SuspendLayout()
        Me.panArrTime.SuspendLayout()
        Me.panGeoStatus.SuspendLayout()
        Me.panLayerNum.SuspendLayout()
        Me.SuspendLayout()
        '
        'picTD
        '
        Me.picTD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.picTD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picTD.Cursor = System.Windows.Forms.Cursors.Cross
        Me.picTD.Location = New System.Drawing.Point(125, 63)
        Me.picTD.Name = "picTD"
        Me.picTD.Size = New System.Drawing.Size(645, 481)
        Me.picTD.TabIndex = 0
        Me.picTD.TabStop = False
        '
        'panGeoNum
        '
        Me.panGeoNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panGeoNum.Controls.Add(Me.lblGeoNum)
        Me.panGeoNum.Location = New System.Drawing.Point(7, 687)
        Me.panGeoNum.Name = "panGeoNum"
        Me.panGeoNum.Size = New System.Drawing.Size(154, 25)
        Me.panGeoNum.TabIndex = 2
        Me.panGeoNum.Visible = False
        '
        'lblGeoNum
        '
        Me.lblGeoNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeoNum.Location = New System.Drawing.Point(2, 3)
        Me.lblGeoNum.Name = "lblGeoNum"
        Me.lblGeoNum.Size = New System.Drawing.Size(154, 16)
        Me.lblGeoNum.TabIndex = 1
        Me.lblGeoNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGeoNum.Visible = False
        '
        'panOffset
        '
        Me.panOffset.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panOffset.Controls.Add(Me.lblOffset)
        Me.panOffset.Location = New System.Drawing.Point(171, 687)
        Me.panOffset.Name = "panOffset"
        Me.panOffset.Size = New System.Drawing.Size(181, 25)
        Me.panOffset.TabIndex = 3
        Me.panOffset.Visible = False
        '
        'lblOffset
        '
        Me.lblOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOffset.Location = New System.Drawing.Point(0, 4)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(181, 16)
        Me.lblOffset.TabIndex = 1
        Me.lblOffset.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOffset.Visible = False
        '
        'panArrTime
        '
        Me.panArrTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panArrTime.Controls.Add(Me.lblArrTime)
        Me.panArrTime.Location = New System.Drawing.Point(363, 712)
        Me.panArrTime.Name = "panArrTime"
        Me.panArrTime.Size = New System.Drawing.Size(194, 25)
        Me.panArrTime.TabIndex = 4
        Me.panArrTime.Visible = False
        '
        'lblArrTime
        '
        Me.lblArrTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArrTime.Location = New System.Drawing.Point(0, 3)
        Me.lblArrTime.Name = "lblArrTime"
        Me.lblArrTime.Size = New System.Drawing.Size(175, 16)
        Me.lblArrTime.TabIndex = 1
        Me.lblArrTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblArrTime.Visible = False
        '
        'panGeoStatus
        '
        Me.panGeoStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panGeoStatus.Controls.Add(Me.lblStatus)
        Me.panGeoStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panGeoStatus.Location = New System.Drawing.Point(0, 756)
        Me.panGeoStatus.Name = "panGeoStatus"
        Me.panGeoStatus.Size = New System.Drawing.Size(1142, 25)
        Me.panGeoStatus.TabIndex = 5
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(102, 2)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(535, 16)
        Me.lblStatus.TabIndex = 1
        Me.lblStatus.Text = "Use cross-hair to locate geophone position; click the RIGHT mouse button for info" & _
            "rmation"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panLayerNum
        '
        Me.panLayerNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panLayerNum.Controls.Add(Me.lblLayerNum)
        Me.panLayerNum.Location = New System.Drawing.Point(565, 687)
        Me.panLayerNum.Name = "panLayerNum"
        Me.panLayerNum.Size = New System.Drawing.Size(192, 25)
        Me.panLayerNum.TabIndex = 6
        Me.panLayerNum.Visible = False
        '
        'lblLayerNum
        '
        Me.lblLayerNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLayerNum.Location = New System.Drawing.Point(1, 3)
        Me.lblLayerNum.Name = "lblLayerNum"
        Me.lblLayerNum.Size = New System.Drawing.Size(173, 16)
        Me.lblLayerNum.TabIndex = 1
        Me.lblLayerNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLayerNum.Visible = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(405, 647)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(60, 25)
        Me.cmdPrint.TabIndex = 7
        Me.cmdPrint.Text = "&Print"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(485, 647)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(60, 25)
        Me.cmdClose.TabIndex = 8
        Me.cmdClose.Text = "&Close"
        '
        'PrintDialog
        '
        '
        'PrintDoc
        '
        '
        'lblLegend
        '
        Me.lblLegend.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegend.Location = New System.Drawing.Point(918, 138)
        Me.lblLegend.Name = "lblLegend"
        Me.lblLegend.Size = New System.Drawing.Size(152, 23)
        Me.lblLegend.TabIndex = 17
        Me.lblLegend.Text = "Legend"
        Me.lblLegend.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmRefractTD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1142, 781)
        Me.Controls.Add(Me.lblLegend)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.panLayerNum)
        Me.Controls.Add(Me.panGeoStatus)
        Me.Controls.Add(Me.panArrTime)
        Me.Controls.Add(Me.panOffset)
        Me.Controls.Add(Me.panGeoNum)
        Me.Controls.Add(Me.picTD)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRefractTD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Time-Distance Curve:"
        Me.panGeoNum.ResumeLayout(False)
        Me.panOffset.ResumeLayout(False)
        Me.panArrTime.ResumeLayout(False)
        Me.panGeoStatus.ResumeLayout(False)
        Me.panLayerNum.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
