''' <summary>
''' Lets the user edit frequency, amplitude and signal length for three kinds of signal, preview the
''' selected one as a plotted pulse, and then keep or drop the edits. Load copies the outer
''' SeisFreq, AirFreq, GrndFreq and related values into tmp fields. Edits, default resets and option
''' changes touch only those copies until Accept writes all nine back; Cancel just closes. Each
''' redraw runs DrawTimeAxis, SetupWaveForm and PlotSingleTrace in that order, because the plot
''' reads the SigTrace array that SetupWaveForm builds for the current picture width.
''' </summary>
Public Class frmWaveForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Sweep time in the axis units (ms), spread across the whole client width of picWaveForm; it
    ''' is 100 on load and after a default reset.
    ''' </summary>
    Dim RecordTime As Single
    ''' <summary>
    ''' One height per pixel column, filled at indices 1 to the client width; the loops never touch
    ''' index 0.
    ''' </summary>
    Dim SigTrace() As Integer
    ''' <summary>
    ''' Boxes show stored frequency times HzConv and cmdDraw divides back, so with 150 a stored 0.2
    ''' appears as 30.0.
    ''' </summary>
    Dim HzConv As Single
    ''' <summary>
    ''' The option handlers keep exactly one of the three flags true, and that one picks which tmp
    ''' set is shown, edited and drawn.
    ''' </summary>
    Dim SeisSig As Boolean
    ''' <summary>
    ''' Working copies edited by the form; they reach the outer values only through cmdAccept_Click.
    ''' </summary>
    Dim tmpSeisFreq As Single
    Dim tmpSeisAmp As Integer
    Dim tmpSeisLamda As Single
    Dim AirSig As Boolean
    Dim tmpAirFreq As Single
    Dim tmpAirAmp As Integer
    Dim tmpAirLamda As Single
    Dim GrndSig As Boolean
    Dim tmpGrndFreq As Single
    Dim tmpGrndAmp As Integer
    Dim tmpGrndLamda As Single

    Private Sub PlotSingleTrace()

        Dim grWave As Graphics
        Dim movPen As New Pen(Color.Red, 1)
        Dim dotSize As New Size(6, 6)
        Dim x0 As Single, y0 As Single, x1 As Single, y1 As Single
        Dim Yaxis As Single, Right As Integer
        Dim xIndex As Integer

        'create new graphics object
        'clear background
        grWave = GetGraphicsObject()
        grWave.Clear(Color.Black)
        'plot axis
        Yaxis = (picWaveForm.ClientRectangle.Height / 2)
        Right = picWaveForm.ClientRectangle.Width
        y1 = Yaxis
        x0 = 0
        y0 = Yaxis
        'draw the curve of the trace
        For xIndex = 1 To Right
            'calc the position of (x1,y1)
            x1 = xIndex
            ' Reading up to the client width relies on SetupWaveForm having sized SigTrace for
            ' that same width.
            y1 = Yaxis - SigTrace(xIndex)
            'draw the curve
            grWave.DrawLine(movPen, x0, y0, x1, y1)
            'make a bar chart
            If y1 < Yaxis Then grWave.DrawLine(movPen, x1, y1, x1, Yaxis)
            'now set the new origin
            x0 = x1
            y0 = y1
        Next xIndex
        'free resources
        grWave.Dispose()
        movPen.Dispose()
    End Sub

    Private Sub SetupWaveForm()

        Dim CurrentTime As Single
        Dim HzDist As Single
        Dim Lamda As Single
        Dim Freq As Single
        Dim Amp As Integer
        Dim WaveTime As Single
        Dim Sigma As Single
        Dim SincSize As Integer
        Dim SincPt() As Single
        Dim NewIndex As Integer
        Dim ClientRight As Integer
        Dim IndexStart As Integer

        ' Sigma is the time at which the pulse starts, taken as a negative offset: 2 for the
        ' seismic and air waves, 4 for ground roll.
        If SeisSig Then
            Lamda = tmpSeisLamda
            Freq = tmpSeisFreq
            Amp = tmpSeisAmp
            Sigma = 2
        End If

        If AirSig Then
            Lamda = tmpAirLamda
            Freq = tmpAirFreq
            Amp = tmpAirAmp
            Sigma = 2
        End If

        If GrndSig Then
            Lamda = tmpGrndLamda
            Freq = tmpGrndFreq
            Amp = tmpGrndAmp
            Sigma = 4
        End If

        ' Pixels per time unit: a 400-pixel client width with RecordTime 100 gives 4.
        HzDist = picWaveForm.ClientRectangle.Width / RecordTime

        ' Pulse length in one-pixel samples: Lamda 10 with HzDist 4 gives 41, rounded into the
        ' Integer.
        SincSize = Lamda * HzDist + 1
        ReDim SincPt(SincSize)

        For IndexStart = 1 To SincSize
            ' Sample time starts at minus Sigma and steps by Freq/HzDist; Freq 0.2, HzDist 4 and
            ' Sigma 2 give -2, -1.95, -1.9 and so on.
            CurrentTime = (IndexStart - 1) / HzDist * Freq - Sigma
            ' The half-argument sine puts zero crossings at every even time value, such as -2, 2
            ' and 4.
            SincPt(IndexStart) = Math.Sin(Math.PI * CurrentTime / 2) / (Math.PI * CurrentTime)
        Next

        ClientRight = picWaveForm.ClientRectangle.Width
        'initiallize SigTrace
        ReDim SigTrace(ClientRight)
        For IndexStart = 1 To ClientRight
            SigTrace(IndexStart) = 0
        Next

        ' The pulse begins 10 time units into the sweep: width 400 and RecordTime 100 put the
        ' first sample at column 40 + 1 + 1 = 42.
        WaveTime = 10
        For IndexStart = 1 To SincSize
            NewIndex = CInt(ClientRight * (WaveTime / RecordTime)) + 1 + IndexStart
            ' Columns before 1 are skipped through label 55; the first column past the width ends
            ' the method, and the trace filled so far is what gets plotted.
            If NewIndex < 1 Then GoTo 55
            If NewIndex > ClientRight Then Exit Sub
            ' Amp scales each sample to pixels, and the product is rounded into the Integer trace.
            SigTrace(NewIndex) = SigTrace(NewIndex) + Amp * SincPt(IndexStart)
55:
        Next
    End Sub

    Private Sub DrawTimeAxis()
        Dim MovPen As New Pen(Color.Black, 1)
        Dim GridScale As Single
        Dim i As Integer
        Dim LineSize As Integer
        Dim ScaleText As String
        ' Draws on the form itself, below the picture box, and Clear wipes the whole form surface
        ' before the axis goes on.
        Dim grTime As Graphics = Me.CreateGraphics()
        Dim XaxisX0 As Single, XaxisY0 As Single
        Dim XaxisX1 As Single
        Dim xLine As Single, yLine As Single
        Dim xStart As Integer, yStart As Integer
        Dim AxisFont As New Font("Arial", 8, FontStyle.Bold)
        Dim Txtsz As SizeF
        Dim AxisSize As Integer

        AxisSize = 6
        grTime.Clear(BackColor)
        GridScale = 5
        ' Tick spacing grows in steps of 5 until there are at most 10 intervals: RecordTime 123
        ' goes 5, 10, 15 and stops, since 123/15 is 8.2.
        For i = 1 To 10
            If RecordTime / GridScale > 10 Then GridScale = GridScale + 5
        Next
        ' Rounded into the Integer, so 8.2 becomes 8, and the loop draws ticks 0 to 8.
        LineSize = RecordTime / GridScale
        ' Half the border difference is added so the axis begins where the client area does and
        ' spans the same width as the trace.
        XaxisX0 = picWaveForm.Left + (picWaveForm.Width - picWaveForm.ClientRectangle.Width) / 2
        ' The axis line lies 1.5 tick lengths, 9 pixels, below the bottom edge of the picture box.
        XaxisY0 = picWaveForm.Top + picWaveForm.Height + AxisSize * 1.5
        XaxisX1 = XaxisX0 + picWaveForm.ClientRectangle.Width
        grTime.DrawLine(MovPen, XaxisX0, XaxisY0, XaxisX1, XaxisY0)
        For i = 0 To LineSize
            ScaleText = CStr(GridScale * i)
            ' Uses the same pixels-per-unit scale as SetupWaveForm: tick 20 at width 400 and
            ' RecordTime 100 lands 80 pixels from the axis start.
            xLine = XaxisX0 + (GridScale * i) * picWaveForm.ClientRectangle.Width / RecordTime
            yLine = XaxisY0
            grTime.DrawLine(MovPen, xLine, yLine, xLine, yLine + AxisSize)
            Txtsz = grTime.MeasureString(ScaleText, AxisFont)
            xStart = xLine - Txtsz.Width / 2
            yStart = yLine + 1.5 * AxisSize
            grTime.DrawString(ScaleText, AxisFont, Brushes.Black, xStart, yStart)
        Next
        Txtsz = grTime.MeasureString("Time (ms)", AxisFont)
        xStart = XaxisX0 + (picWaveForm.ClientRectangle.Width - Txtsz.Width) / 2
        yStart = XaxisY0 + 2 * Txtsz.Height
        grTime.DrawString("Time (ms)", AxisFont, Brushes.Black, xStart, yStart)
        'free resources
        grTime.Dispose()
        MovPen.Dispose()
        AxisFont.Dispose()
    End Sub

    ''' <summary>
    ''' The caller must dispose the returned Graphics, as PlotSingleTrace does; the bitmap covers
    ''' the full box, border included, while the plot uses only the client width.
    ''' </summary>
    Private Function GetGraphicsObject() As Graphics
        Dim drawImage As Bitmap

        ' A fresh bitmap is made on every plot and replaces the previous Image, which is released.
        drawImage = New Bitmap(picWaveForm.Width, picWaveForm.Height)

        Dim OldImage As Image = picWaveForm.Image
        picWaveForm.Image = drawImage
        If OldImage IsNot Nothing Then OldImage.Dispose()

        GetGraphicsObject = Graphics.FromImage(drawImage)

    End Function

    ''' <summary>
    ''' Each activation reselects the seismic option and refills the boxes from the seismic copies;
    ''' if another option was checked, the change also fires optSeisSig_CheckedChanged, which
    ''' redraws.
    ''' </summary>
    Private Sub frmWaveForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        optSeisSig.Checked = True
        lblTitle.Text = "Seismic Signal"
        editAmp.Text = Format(tmpSeisAmp, "#,##0")
        editFreq.Text = Format((tmpSeisFreq * HzConv), "#,##0.0")
        editLamda.Text = Format(tmpSeisLamda, "#0.0")
        editRange.Text = Format(RecordTime, "##,##0.0")
    End Sub

    ''' <summary>
    ''' The three steps run in the order the plot depends on: axis, then rebuild SigTrace for the
    ''' current size, then plot.
    ''' </summary>
    Private Sub frmWaveForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        DrawTimeAxis()
        SetupWaveForm()
        PlotSingleTrace()
    End Sub

    Private Sub optSeisSig_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSeisSig.CheckedChanged
        ' CheckedChanged also fires for the option losing its check, so this test limits the work
        ' to the option gaining it.
        If optSeisSig.Checked Then
            SeisSig = True
            AirSig = False
            GrndSig = False
            lblTitle.Text = "Seismic Signal"
            editAmp.Text = Format(tmpSeisAmp, "#,##0")
            editFreq.Text = Format((tmpSeisFreq * HzConv), "#,##0.0")
            editLamda.Text = Format(tmpSeisLamda, "##,##0.0")
            editRange.Text = Format(RecordTime, "##,##0.0")
            DrawTimeAxis()
            SetupWaveForm()
            PlotSingleTrace()
        End If
    End Sub

    Private Sub optAirSig_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAirSig.CheckedChanged
        'shows the wavetrace of ground-coupled wave
        If optAirSig.Checked Then
            AirSig = True
            SeisSig = False
            GrndSig = False
            lblTitle.Text = "Ground-Coupled Air Wave"
            editAmp.Text = Format(tmpAirAmp, "#,##0")
            editFreq.Text = Format((tmpAirFreq * HzConv), "#,##0.0")
            editLamda.Text = Format(tmpAirLamda, "##,##0.0")
            editRange.Text = Format(RecordTime, "##,##0.0")
            DrawTimeAxis()
            SetupWaveForm()
            PlotSingleTrace()
        End If
    End Sub

    Private Sub optGrndRoll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGrndRoll.CheckedChanged
        If optGrndRoll.Checked Then
            GrndSig = True
            AirSig = False
            SeisSig = False
            lblTitle.Text = "Ground Roll"
            editAmp.Text = Format(tmpGrndAmp, "#,##0")
            editFreq.Text = Format((tmpGrndFreq * HzConv), "#,##0.0")
            editLamda.Text = Format(tmpGrndLamda, "##,##0.0")
            editRange.Text = Format(RecordTime, "##,##0.0")
            DrawTimeAxis()
            SetupWaveForm()
            PlotSingleTrace()
        End If
    End Sub

    ''' <summary>
    ''' Only the selected signal's copies go back to the outer values; the other copies keep their
    ''' edits, and the sweep time returns to 100.
    ''' </summary>
    Private Sub cmdDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefault.Click
        If SeisSig Then
            tmpSeisFreq = SeisFreq
            tmpSeisAmp = SeisAmp
            tmpSeisLamda = SeisLamda
            editAmp.Text = Format(SeisAmp, "#,##0")
            editFreq.Text = Format((SeisFreq * HzConv), "##,##0.0")
            editLamda.Text = Format(SeisLamda, "##,##0.0")
        ElseIf AirSig Then
            tmpAirFreq = AirFreq
            tmpAirAmp = AirAmp
            tmpAirLamda = AirLamda
            editAmp.Text = Format(AirAmp, "#,##0")
            editFreq.Text = Format((AirFreq * HzConv), "##,##0.0")
            editLamda.Text = Format(AirLamda, "##,##0.0")
        ElseIf GrndSig Then
            tmpGrndFreq = GrndFreq
            tmpGrndAmp = GrndAmp
            tmpGrndLamda = GrndLamda
            editAmp.Text = Format(GrndAmp, "#,##0")
            editFreq.Text = Format((GrndFreq * HzConv), "##,##0.0")
            editLamda.Text = Format(GrndLamda, "##,##0.0")
        End If
        RecordTime = 100
        editRange.Text = Format(RecordTime, "##,##0.0")
        DrawTimeAxis()
        SetupWaveForm()
        PlotSingleTrace()
    End Sub

    ''' <summary>
    ''' All three copy sets are written back, so edits drawn for any signal in this session are
    ''' kept, not only the one now selected.
    ''' </summary>
    Private Sub cmdAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        SeisFreq = tmpSeisFreq
        SeisAmp = tmpSeisAmp
        SeisLamda = tmpSeisLamda
        AirFreq = tmpAirFreq
        AirAmp = tmpAirAmp
        AirLamda = tmpAirLamda
        GrndFreq = tmpGrndFreq
        GrndAmp = tmpGrndAmp
        GrndLamda = tmpGrndLamda
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is copied, so the outer values keep what they held when the form loaded.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDraw.Click
        ' Every box must hold a number, the amplitude one that fits an Integer, the signal length
        ' must not be negative and the sweep time must be above zero; else nothing is stored.
        If Not (IsNumeric(editAmp.Text) And IsNumeric(editFreq.Text) And IsNumeric(editLamda.Text) And IsNumeric(editRange.Text)) _
           OrElse Math.Abs(CDbl(editAmp.Text)) > Integer.MaxValue OrElse CSng(editLamda.Text) < 0 OrElse CSng(editRange.Text) <= 0 Then
            ' The CDbl and CSng range tests run only when every box is numeric, because OrElse
            ' stops as soon as the Not test is True.
            MessageBox.Show("An invalid AMPLITUDE, FREQUENCY, SIGNAL LENGTH or SWEEP TIME has been entered!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If SeisSig Then
            ' The box shows frequency times HzConv, so divide to get back to stored units.
            tmpSeisFreq = CSng(editFreq.Text) / HzConv
            ' The Single is rounded into the Integer amplitude.
            tmpSeisAmp = CSng(editAmp.Text)
            tmpSeisLamda = CSng(editLamda.Text)
        ElseIf AirSig Then
            tmpAirFreq = CSng(editFreq.Text) / HzConv
            tmpAirAmp = CSng(editAmp.Text)
            tmpAirLamda = CSng(editLamda.Text)
        ElseIf GrndSig Then
            tmpGrndFreq = CSng(editFreq.Text) / HzConv
            tmpGrndAmp = CSng(editAmp.Text)
            tmpGrndLamda = CSng(editLamda.Text)
        End If
        ' The sweep time is shared by all signals, not only the selected one.
        RecordTime = CSng(editRange.Text)
        DrawTimeAxis()
        SetupWaveForm()
        PlotSingleTrace()
    End Sub

    ''' <summary>
    ''' Runs before the first Activated and Paint, so the copies, HzConv and RecordTime are set
    ''' before any formatting or drawing reads them.
    ''' </summary>
    Private Sub frmWaveForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmpSeisFreq = SeisFreq
        tmpSeisAmp = SeisAmp
        tmpSeisLamda = SeisLamda
        tmpAirFreq = AirFreq
        tmpAirAmp = AirAmp
        tmpAirLamda = AirLamda
        tmpGrndFreq = GrndFreq
        tmpGrndAmp = GrndAmp
        tmpGrndLamda = GrndLamda
        HzConv = 150
        RecordTime = 100
        SeisSig = True
        AirSig = False
        GrndSig = False
    End Sub
End Class
