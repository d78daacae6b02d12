Imports System.Drawing.Printing

Public Class frmPltSeis

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region " Variable Declarations "
    ''' <summary>
    ''' These counters are fields shared by Wavelets and the plot loops. Wavelets must finish before
    ''' PlotSeismogram reuses i and j. PrntSeismogram declares its own i but still uses the field j.
    ''' </summary>
    Dim i, j, k As Integer
    ' Loop counters shared by the plotting routines
    Dim Trace(,) As Single = New Single(0, 0) {}
    ' The earth response values                                                     
    Dim SigRef() As Single, SigRoll() As Single, SigAir() As Single
    ' The signatures for the reflected pulse, ground roll and air wave              
    Dim WIGGLEtrace As Boolean = True, AIRwave As Boolean = False, GRNDroll As Boolean = False
    ' Option to draw wiggle or variable area traces                                 
    Dim SweepTime As Single, DelayTime As Single
    ' Parameters stored in DataBase structure                                       
    Dim RefrType As Boolean = False, ReflType As Boolean = False
    ' Option to draw refraction, reflection or both traces                          
    Dim Num As String, SweepLen As Integer
    ' Utility variables                                                             
    Dim Strt_X As Single, Strt_Y As Single, End_X As Single, X1 As Single, X2 As Single
    Dim Y1 As Single, Y2 As Single, Y_Inc As Single, Y_Step As Single
    ' Plot utility variables                                                        
    Dim GridInc As Single, IncNum As Single, IncLine As Single, PrntSeisOnly As Boolean = False
    ' Create/print utility variables                                                

#End Region

    Private Sub frmPltSeis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SweepTime is not shown here; DelayTime starts at 0.
        editDelay.Text = DelayTime.ToString       ' display delay time                          
        ' display data file name, if any
        Me.Text = "Seismogram: " & Project.Title

        ' If no refraction times were found, disable option to draw refraction time wavelets
        If Project.NoRefract Then
            ' Setting Checked also raises chkReflect_CheckedChanged.
            chkRefract.Enabled = False
            chkReflect.Checked = True
            ReflType = True
            RefrType = False
        Else
            chkRefract.Enabled = True
        End If
    End Sub

    Private Sub PlotSeismogram()
        ' Transform normal time values into wavelets and assigns them to corresponding points 
        ' in a time series that will represent the synthetic seismogram trace. These points  
        ' will be used to plot the seismogram.                                               
        Dim TmpPen As New Pen(Color.Black, 1)
        Dim LineNum, NumLines As Integer, g As Graphics
        Dim AxisPen As New Pen(Color.LightGray, 1)

        Try
            ' This draws into a bitmap set as picSeis.Image, so the traces survive repaints. The
            ' axes drawn with CreateGraphics do not survive, which is why RefreshForm exists.
            g = GetGraphicsObject(picSeis)
            ' Calculate the wavelets                                                             
            Call Wavelets()
            ' Determine line increment size
            If SweepTime <= 400 Then
                IncLine = 10
            ElseIf SweepTime > 400 And SweepTime <= 1000 Then
                IncLine = 25
            ElseIf SweepTime > 1000 And SweepTime <= 5000 Then
                IncLine = 50
            ElseIf SweepTime > 5000 Then
                IncLine = 100
            End If
            AxisPen.DashStyle = Drawing2D.DashStyle.Dot

            g.Clear(picSeis.BackColor)                                      ' Clear seismogram window          
            ' Count of grid lines. With a delay, the last lines can fall past the right edge; the
            ' bitmap clips them.
            NumLines = CInt(SweepTime / IncLine)                            ' Draw lines every IncLine msecs.
            Y1 = picSeis.ClientRectangle.Height : Y2 = 0                    ' Sweep from top of screen to bottom screen
            If DelayTime <> 0 Then                                          ' If delay time then                   
                ' LineNum counts grid lines. Example: DelayTime 130 and
                ' IncLine 25 give Int(5.2) + 1 = 6, so the first line is at 150 ms, drawn 598 *
                ' 20 / 500 = 23.9 points from the left.
                LineNum = CInt(Int(DelayTime / IncLine)) + 1              ' start at the first line that follows the trace start  
            Else
                LineNum = 1
            End If
            For i = 1 To NumLines
                X1 = (picSeis.ClientRectangle.Width * (IncLine * LineNum - DelayTime) / SweepTime)
                g.DrawLine(AxisPen, X1, Y1, X1, Y2)
                LineNum = LineNum + 1
            Next
            ' A height of 25 steps puts the 24 trace baselines at 1 to 24 steps, leaving one step
            ' of space above the first and below the last.
            Y_Inc = picSeis.ClientRectangle.Height / 25 : Strt_Y = Y_Inc : Y_Step = Strt_Y    ' Y_Step initialization                
            If optFor.Checked Then
                For i = 1 To MAXPHONES                                        ' For each seismogram line draw    
                    X1 = 0 : Y1 = Y_Step                                      ' traces if they meet geophone     
                    For j = 1 To SweepLen                                     ' with that seismogram line        
                        ' Trace values are used directly as screen points, with positive values
                        ' drawn upward. In Forward, the top row shows channel 24, matching the 25
                        ' - i labels.
                        X2 = j : Y2 = Y_Step - Trace(25 - i, j)                ' Scale to the current plotting area    
                        g.DrawLine(TmpPen, X1, Y1, X2, Y2)                     ' Draw a line between two points        
                        If WIGGLEtrace = False Then                            ' If variable area trace selected       
                            ' Variable area shades only the lobes above the baseline, by dropping
                            ' a vertical line from each such sample to the baseline.
                            If Y2 < Y_Step Then g.DrawLine(TmpPen, X2, Y2, X2, Y_Step)
                        End If
                        X1 = X2 : Y1 = Y2
                    Next
                    Y_Step = Y_Step + Y_Inc
                Next
            ElseIf optRev.Checked Then
                For i = 1 To MAXPHONES                                        ' For each seismogram line draw    
                    X1 = 0 : Y1 = Y_Step                                      ' traces if they meet geophone     
                    For j = 1 To SweepLen
                        ' In Reverse, the top row shows channel 1, matching the plain i labels.
                        X2 = j : Y2 = Y_Step - Trace(i, j)                     ' Scale to the current plotting area  
                        g.DrawLine(TmpPen, X1, Y1, X2, Y2)                     ' Draw a line between two points      
                        If WIGGLEtrace = False Then                            ' If variable area trace selected     
                            If Y2 < Y_Step Then g.DrawLine(TmpPen, X2, Y2, X2, Y_Step)
                        End If
                        X1 = X2 : Y1 = Y2
                    Next
                    Y_Step = Y_Step + Y_Inc
                Next
            End If
            ' Dispose to avoid memory leak                                                          
            g.Dispose()
            TmpPen.Dispose()
            AxisPen.Dispose()
        Catch ex As Exception
            Dim strMessage As String = _
                "An error has occurred while plotting the seismogram:" & vbNewLine & ex.Message
            MessageBox.Show(strMessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Cursor = Cursors.Arrow

            g.Dispose()
            TmpPen.Dispose()
            AxisPen.Dispose()

        End Try
    End Sub

    Public Sub Wavelets()
        ' Creates waveforms for plotting depending on earth response and filtering  
        ' values of the different source generated frequencies                      
        Dim Tmp As Single, NumLamda As Integer
        Dim Time As Single
        Dim GrndLen, AirLen As Integer, AirSpeed As Single, GrndSpeed As Single

        ' Calculate Important Values                                              
        SweepLen = picSeis.ClientRectangle.Width      ' Screen points per line                    
        ' SweepTime is never zero here when called from cmdDraw_Click, which rejects values of
        ' zero or less. Example: a 598-point line over 500 ms gives 1.196 points per ms.
        Dim PtsPerMs As Single = SweepLen / SweepTime ' Screen points per millisecond
        ' Wavelet length in screen points. For example, with SeisLamda 50 and PtsPerMs 1.196,
        ' Int(60.8) gives 60 points.
        NumLamda = CInt(Int(SynSeisMod.SeisLamda * PtsPerMs + 1))
        ReDim SigRef(NumLamda)
        ' ReDim without Preserve zeroes the array on every draw, so earlier events never carry
        ' over into a redraw. Channels 1 to 24 and samples 1 to SweepLen are used; index 0 is not.
        ReDim Trace(MAXPHONES, SweepLen)
        ' Calculate Reflection Signature                                          
        For i = 1 To NumLamda
            ' (i - 1) / PtsPerMs is the time in ms into the signature. Subtracting 2 centres the
            ' sin(x)/x pulse 2 / SeisFreq ms after its start, so the whole pulse lies after the
            ' arrival point.
            Tmp = (i - 1) / PtsPerMs * SynSeisMod.SeisFreq - 2
            SigRef(i) = Math.Sin((Math.PI * Tmp) / 2) / (Math.PI * Tmp)
        Next
        ' Calculate Ground Roll Signature                                         
        If GRNDroll Then
            ' GrndSpeed is ms per unit of geophone offset for a wave travelling at 0.36 of Vel(1);
            ' the 1000 turns seconds into ms. Example: Vel(1) 1000 gives 1000 / 360 = 2.78 ms per
            ' unit, so an offset of 30 arrives at 83.3 ms.
            GrndSpeed = 1000 / (Project.Vel(1) * 0.36)
            GrndLen = CInt(Int(SynSeisMod.GrndLamda * PtsPerMs + 1))
            ReDim SigRoll(GrndLen)
            For i = 1 To GrndLen
                ' The offset of 4 centres the ground roll pulse 4 / GrndFreq ms into its
                ' signature.
                Tmp = (i - 1) / PtsPerMs * SynSeisMod.GrndFreq - 4
                SigRoll(i) = Math.Sin((Math.PI * Tmp) / 2) / (Math.PI * Tmp)
            Next
        End If
        ' Calculate Air Wave Signature                                       
        If AIRwave Then
            ' AirSpeed is ms per unit of offset. If Units is neither "E" nor "M", it stays 0,
            ' every air wave time is 0, and AssignWavelets draws nothing.
            If Project.Units = "E" Then AirSpeed = 0.9196925
            If Project.Units = "M" Then AirSpeed = 3.0165913
            AirLen = CInt(Int(SynSeisMod.AirLamda * PtsPerMs + 1))
            ReDim SigAir(AirLen)
            For i = 1 To AirLen
                Tmp = (i - 1) / PtsPerMs * SynSeisMod.AirFreq - 2
                SigAir(i) = Math.Sin((Math.PI * Tmp) / 2) / (Math.PI * Tmp)
            Next
        End If
        ' If selected display refraction times                                  
        If RefrType = True Then
            For i = 1 To MAXPHONES ' For each geophone display times.    
                For j = 1 To Project.Layers   ' For each refractor         
                    Time = Project.RFR_Times(i, j)           ' Extract time                      
                    Call AssignWavelets(Time, NumLamda, i, SynSeisMod.SeisAmp, SigRef)
                Next
            Next
        End If
        ' If selected display reflection times                                   
        If ReflType = True Then
            For i = 1 To MAXPHONES    ' For each geophone trace display times.     
                ' This part handles all reflections with respect to a refractor     
                ' and those reflections not associated with any refractors          
                k = 1
                ' When refraction is also shown, reflection layer 1 is left out, so RFL_Times(i,
                ' 1) is drawn only in reflection-only mode.
                If RefrType = True Then k = 2
                For j = k To Project.Layers    ' For each reflector layer        
                    Time = Project.RFL_Times(i, j)
                    Call AssignWavelets(Time, NumLamda, i, SynSeisMod.SeisAmp, SigRef)
                Next
            Next
        End If
        ' If selected display ground roll                                        
        If GRNDroll Then
            For i = 1 To MAXPHONES ' For each geophone trace display ground roll    
                Time = GrndSpeed * Project.GeoSpacing(i)
                Call AssignWavelets(Time, GrndLen, i, SynSeisMod.GrndAmp, SigRoll)
            Next
        End If
        ' If selected display air wave                                           
        If AIRwave Then
            For i = 1 To MAXPHONES ' For each geophone trace display air wave 
                Time = AirSpeed * Project.GeoSpacing(i)
                Call AssignWavelets(Time, AirLen, i, SynSeisMod.AirAmp, SigAir)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds one wavelet to channel Chan, starting at arrival time TT in ms. Worked example:
    ''' SweepLen 598, SweepTime 500, DelayTime 0 and TT 100 give Int(119.6) + 1 + Pnt, so the first
    ''' sample lands at 121. Samples add onto what is already there, so events that overlap on the
    ''' same trace sum.
    ''' </summary>
    Public Sub AssignWavelets(ByRef TT As Single, ByRef SigLen As Integer, _
                              ByRef Chan As Integer, ByRef Amp As Integer, ByRef Sig() As Single)
        ' Creates waveforms for plotting depending on earth response and filtering                    
        ' values of the different source generated frequencies. Returns a screen trace            
        Dim Sec As Integer, Pnt As Integer
        ' A time of zero means no arrival for that geophone or layer, so nothing is added.
        If TT = 0 Then Exit Sub
        For Pnt = 1 To SigLen
            Sec = CInt(Int(SweepLen * (TT - DelayTime) / _
                    SweepTime) + 1 + Pnt)
            ' Wavelet points that fall before the delayed start of the trace are skipped one by
            ' one.
            If Sec < 1 Then GoTo NextI
            ' Sec only grows with Pnt, so once one point passes the right edge, all the remaining
            ' points would too.
            If Sec > SweepLen Then Exit Sub
            Trace(Chan, Sec) = Trace(Chan, Sec) + Amp * Sig(Pnt)
NextI:  Next
    End Sub

    Private Sub PrntSeismogram(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Prints seismogram as displayed on-screen. Upon completion, the time axis      
        ' is printed and the calculation summary is also, if selected.                   
        Dim TmpPen As Pen
        Dim TextWidth, TickLen As Single, i As Integer
        Dim Prnt As String, TitleFont As New Font("Arial", 14, FontStyle.Bold)
        Dim LabelFont As New Font("Arial", 12, FontStyle.Bold), LineNum, NumLines As Integer
        Dim AxisFont As New Font("Arial", 10, FontStyle.Bold), Title As String
        Dim XAxisStrt, YAxisStrt, PrntHt, marginBottom As Single, marginLeft As Single
        Dim PrntWd, SampInc, TraceHt, datum As Single
        Dim TmpX, TmpY, Xstrt, Ystrt, TickY As Single, SizeOfString As SizeF
        Dim AxisPen As Pen, StartX, StartY As Single
        Dim marginRight, marginTop As Single

        TickLen = 0.05
        TraceHt = 1 / 4
        ' Amplitude factor of wiggle trace                         

        TmpPen = New Pen(Color.Black, 0.0075)
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' All print coordinates below are in inches. Margins and paper size come in hundredths of
        ' an inch, hence the divisions by 100.
        e.Graphics.PageUnit = GraphicsUnit.Inch

        ' Set Page Offset
        marginLeft = PrintDoc.DefaultPageSettings.Margins.Left / 100
        marginRight = PrintDoc.DefaultPageSettings.Margins.Right / 100
        marginTop = PrintDoc.DefaultPageSettings.Margins.Top / 100
        marginBottom = (PrintDoc.DefaultPageSettings.Margins.Bottom / 100)
        If PrintDoc.DefaultPageSettings.Landscape = False Then
            ' Example: Letter portrait at 850 by 1100 with 100 margins gives PrntWd 6.5 and PrntHt
            ' 9 inches.
            PrntWd = PrintDoc.DefaultPageSettings.PaperSize.Width / 100 _
                   - marginLeft - marginRight
            PrntHt = PrintDoc.DefaultPageSettings.PaperSize.Height / 100 _
                   - marginTop - marginBottom
        ElseIf PrintDoc.DefaultPageSettings.Landscape = True Then
            PrntWd = PrintDoc.DefaultPageSettings.PaperSize.Height / 100 _
                   - marginLeft - marginRight
            PrntHt = PrintDoc.DefaultPageSettings.PaperSize.Width / 100 _
                   - marginTop - marginBottom
            ' A landscape page forces seismogram-only output, and PrntSeisOnly stays True until
            ' optSeisShortRept is selected again.
            PrntSeisOnly = True
        End If
        ' Vertical spacing between geophone traces     
        Y_Inc = (SynSeisMod.yAxisIn) / MAXPHONES
        ' Each screen sample becomes one print step. For example, 5.5 / 598 is about 0.0092 inch.
        SampInc = SynSeisMod.xAxisIn / SweepLen
        ' Spacing between seismogram readings.                

        ' Display seismogram title                                                
        XAxisStrt = marginLeft + ((PrntWd - SynSeisMod.xAxisIn) / 2)
        YAxisStrt = marginTop
        ' Position at top of page without margin               
        Prnt = "Synthetic Seismogram"
        SizeOfString = PrintedSize(e.Graphics, Prnt, TitleFont)
        StartX = marginLeft + ((PrntWd - SizeOfString.Width) / 2)
        StartY = marginTop
        PrintString(e.Graphics, Prnt, TitleFont, Brushes.Black, StartX, StartY)
        ' Position at top of page with margin                  
        YAxisStrt = YAxisStrt + (SizeOfString.Height * 3)
        ' Need to account for above string and one blank line 
        e.Graphics.DrawLine(TmpPen, XAxisStrt, YAxisStrt, _
                            XAxisStrt, YAxisStrt + SynSeisMod.yAxisIn)
        ' Draw beginning of traces                          
        Y_Step = YAxisStrt                    ' Used in determining trace pattern   
        TmpY = YAxisStrt : Ystrt = YAxisStrt + SynSeisMod.yAxisIn
        ' When delay time print correct beginning of the        
        If DelayTime <> 0 Then                ' first time line for seismogram      
            ' Int truncates, as on the screen plot.
            LineNum = CInt(Int(DelayTime / IncLine) + 1) ' Initialize first time line   
        Else
            LineNum = 1
        End If

        ' Print the lighter lines across seismogram              
        AxisPen = New Pen(Color.LightGray, 0.01)
        AxisPen.DashStyle = Drawing2D.DashStyle.Dot
        NumLines = CInt(SweepTime / IncLine)
        For i = 1 To NumLines
            TmpX = XAxisStrt + ((SynSeisMod.xAxisIn * (IncLine * LineNum - _
                   DelayTime)) / SweepTime)
            ' LineNum advances only when a line fits, and lines beyond the axis end are skipped.
            If TmpX <= XAxisStrt + SynSeisMod.xAxisIn Then
                e.Graphics.DrawLine(AxisPen, TmpX, Ystrt, TmpX, TmpY)
                LineNum = LineNum + 1
            End If
        Next
        ' Print the seismogram traces                                            
        If optFor.Checked Then
            For i = 1 To MAXPHONES
                TmpX = XAxisStrt : TmpY = Y_Step
                For j = 1 To SweepLen
                    Xstrt = XAxisStrt + (j * SampInc)
                    ' Screen amplitudes are rescaled to inches, so the print scale does not depend
                    ' on window height. Example: yAxisIn 3.5 and Trace 50 give 3.5 * 0.5 * 0.25 =
                    ' 0.4375 inch.
                    Ystrt = Y_Step - SynSeisMod.yAxisIn * (Trace(25 - i, j) / 100) * TraceHt
                    e.Graphics.DrawLine(TmpPen, TmpX, TmpY, Xstrt, Ystrt)
                    If WIGGLEtrace = False Then
                        If Ystrt < Y_Step Then _
                        e.Graphics.DrawLine(TmpPen, Xstrt, Ystrt, Xstrt, Y_Step)
                    End If
                    TmpX = Xstrt : TmpY = Ystrt
                Next
                Y_Step = Y_Step + Y_Inc
            Next
        ElseIf optRev.Checked Then
            For i = 1 To MAXPHONES
                TmpX = XAxisStrt : TmpY = Y_Step
                For j = 1 To SweepLen
                    Xstrt = XAxisStrt + (j * SampInc)
                    Ystrt = Y_Step - SynSeisMod.yAxisIn * (Trace(i, j) / 100) * TraceHt
                    e.Graphics.DrawLine(TmpPen, TmpX, TmpY, Xstrt, Ystrt)
                    If WIGGLEtrace = False Then
                        If Ystrt < Y_Step Then _
                        e.Graphics.DrawLine(TmpPen, Xstrt, Ystrt, Xstrt, Y_Step)
                    End If
                    TmpX = Xstrt : TmpY = Ystrt
                Next
                Y_Step = Y_Step + Y_Inc
            Next
        End If
        e.Graphics.DrawLine(TmpPen, XAxisStrt, Y_Step, XAxisStrt + SynSeisMod.xAxisIn, Y_Step)
        ' Print time axis labels                                                              
        If DelayTime <> 0 Then                 ' Print correct time label for delayed time axis  
            ' If the delay is a multiple of IncNum, the first label sits at the left edge and one
            ' extra label fits. Otherwise labels start at the next multiple. Example: delay 120
            ' and IncNum 50 give Int(2.4) + 1 = 3, so the first label is 150. A delay of 100
            ' gives a first label of 100.
            If DelayTime Mod IncNum = 0 Then
                LineNum = CInt(DelayTime / IncNum)
                NumLines = NumLines + 1
            Else
                LineNum = CInt(Int(DelayTime / IncNum)) + 1
                NumLines = NumLines - 1
            End If
            TickY = Y_Step
            For i = 0 To NumLines
                TmpX = XAxisStrt + ((SynSeisMod.xAxisIn * (IncNum * LineNum - _
                       DelayTime)) / SweepTime)
                If TmpX <= XAxisStrt + SynSeisMod.xAxisIn Then
                    e.Graphics.DrawLine(TmpPen, TmpX, TickY, TmpX, TickY + TickLen)
                    datum = IncNum * LineNum
                    Prnt = datum.ToString("####0")
                    SizeOfString = PrintedSize(e.Graphics, Prnt, AxisFont)
                    StartX = TmpX - (SizeOfString.Width / 2)
                    StartY = TickY + (TickLen * 1.5)
                    PrintString(e.Graphics, Prnt, AxisFont, Brushes.Black, StartX, StartY)
                Else : GoTo PrntyAxis
                End If
                LineNum = LineNum + 1
            Next
        Else                            ' Print correct time label for undelayed time axis  
            TickY = Y_Step
            For i = 0 To NumLines
                TmpX = XAxisStrt + ((SynSeisMod.xAxisIn * i * IncNum) / SweepTime)
                If TmpX <= XAxisStrt + SynSeisMod.xAxisIn Then
                    e.Graphics.DrawLine(TmpPen, TmpX, TickY, TmpX, TickY + TickLen)
                    datum = IncNum * i
                    Prnt = datum.ToString("####0")
                    SizeOfString = PrintedSize(e.Graphics, Prnt, AxisFont)
                    StartX = TmpX - (SizeOfString.Width / 2)
                    StartY = TickY + (TickLen * 1.5)
                    PrintString(e.Graphics, Prnt, AxisFont, Brushes.Black, StartX, StartY)
                Else : GoTo PrntyAxis
                End If
            Next
        End If

        ' Print "TIME" label                                                     
PrntyAxis:
        SizeOfString = PrintedSize(e.Graphics, "Time (ms)", LabelFont)
        StartX = XAxisStrt + ((SynSeisMod.xAxisIn - SizeOfString.Width) / 2)
        StartY = YAxisStrt + SynSeisMod.yAxisIn + (SizeOfString.Height * 1.25)
        PrintString(e.Graphics, "Time (ms)", LabelFont, New SolidBrush _
                             (Color.Black), StartX, StartY)
        ' Print geophone labels left of the seismogram                
        If optFor.Checked Then
            For i = 1 To MAXPHONES
                ' PadLeft keeps one-digit numbers right-aligned with two-digit ones.
                Prnt = (25 - i).ToString("##").PadLeft(2)
                SizeOfString = PrintedSize(e.Graphics, Prnt, AxisFont)
                StartX = XAxisStrt - (1.2 * SizeOfString.Width)
                StartY = YAxisStrt + (i * Y_Inc) - Y_Inc - (SizeOfString.Height / 2)
                PrintString(e.Graphics, Prnt, AxisFont, Brushes.Black, StartX, StartY)
            Next
        ElseIf optRev.Checked Then
            For i = 1 To MAXPHONES
                Prnt = i.ToString("##").PadLeft(2)
                SizeOfString = PrintedSize(e.Graphics, Prnt, AxisFont)
                StartX = XAxisStrt - (1.2 * SizeOfString.Width)
                StartY = YAxisStrt + (i * Y_Inc) - Y_Inc - (SizeOfString.Height / 2)
                PrintString(e.Graphics, Prnt, AxisFont, Brushes.Black, StartX, StartY)
            Next
        End If
        Title = "Geophone Number"
        ' The width of the last geophone label is used to keep the rotated title clear of the
        ' numbers.
        TextWidth = SizeOfString.Width
        SizeOfString = PrintedSize(e.Graphics, Title, LabelFont)
        StartX = XAxisStrt - TickLen - (2 * TextWidth) - SizeOfString.Height
        ' Adding half the string width centres the rotated text vertically, because after a 270
        ' degree turn the text runs upward from the origin.
        StartY = YAxisStrt + (SynSeisMod.yAxisIn / 2) + (SizeOfString.Width / 2)
        e.Graphics.TranslateTransform(StartX, StartY)
        e.Graphics.RotateTransform((270))
        PrintString(e.Graphics, Title, LabelFont, New SolidBrush _
                             (Color.Black), 0, 0)
        ' The transform must be reset, or everything drawn later would be rotated too.
        e.Graphics.ResetTransform()
        LabelFont.Dispose()
        TitleFont.Dispose()
        AxisFont.Dispose()
        TmpPen.Dispose()
        AxisPen.Dispose()

        If PrntSeisOnly Then Exit Sub

        ' Print the calculated values if needed                                              
        YAxisStrt = YAxisStrt + 4.5
        ' The report box starts 4.5 inches below the top of the axis.
        Call Add_Information_Box(e, marginLeft, PrntWd, YAxisStrt)
    End Sub

    Private Sub DrawGeophoneAxis()
        Dim TmpPen As New Pen(Color.Black, 1), TextLen As Integer, g As Graphics
        Dim LabelFont As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim TitleFont As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim GeoNum, LabelGap As Integer, SizeOfString As SizeF
        Dim PosX, PosY As Integer, Title As String
        ' Display the geophone number axis                           
        LabelGap = 6                 ' Amount of space between numbers and lines
        g = CreateGraphics()
        GridInc = picSeis.ClientRectangle.Height / 25
        Strt_X = picSeis.Left
        ' Label i lands at i grid steps below the top, matching trace baseline i.
        Strt_Y = picSeis.Top + GridInc
        For GeoNum = 1 To MAXPHONES ' Create the geophone numbers along vert. axis. 
            If optFor.Checked Then
                Num = (25 - GeoNum).ToString("##").PadLeft(2)
            ElseIf optRev.Checked Then
                Num = GeoNum.ToString("##").PadLeft(2)
            End If
            SizeOfString = g.MeasureString(Num, LabelFont)
            PosX = CInt(Strt_X - SizeOfString.Width - LabelGap)
            PosY = CInt(Strt_Y + (GeoNum * GridInc) - GridInc - (SizeOfString.Height / 2))
            g.DrawString(Num.PadLeft(2), LabelFont, Brushes.Black, PosX, PosY)
        Next
        Title = "Geophone Number"       ' String for vertical axis scale
        TextLen = SizeOfString.Width
        PosX = CInt(Strt_X - (2 * LabelGap) - (TextLen * 1.5))
        SizeOfString = g.MeasureString(Title, TitleFont)
        PosX = CInt(picSeis.Left - (2.5 * LabelGap) - TextLen - (SizeOfString.Height))
        PosY = CInt(picSeis.Top + ((picSeis.Height + SizeOfString.Width) / 2))
        g.TranslateTransform(PosX, PosY)
        g.RotateTransform(270)
        g.DrawString(Title, TitleFont, Brushes.Black, 0, 0)
        g.ResetTransform()
        ' Dispose to avoid memory leak                                                           
        TmpPen.Dispose() : g.Dispose()
        LabelFont.Dispose() : TitleFont.Dispose()
    End Sub

    Private Sub DrawTimeAxis()
        ' Display seismogram time axis                                               
        Dim TmpPen As New Pen(Color.Black, 1), g As Graphics
        Dim LabelFont As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim TitleFont As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim LineNum, LabelGap As Integer, SizeOfString As SizeF
        Dim NumLines, PosX, PosY As Integer, Title As String

        LabelGap = 6                                    ' Amount of space between numbers and lines
        If SweepTime <= 400 Then
            IncNum = 20
        ElseIf SweepTime > 400 And SweepTime <= 1000 Then
            IncNum = 50
        ElseIf SweepTime > 1000 And SweepTime <= 5000 Then
            IncNum = 100
        ElseIf SweepTime > 5000 Then
            IncNum = 1000
        End If
        g = CreateGraphics()
        ' This clears the form surface, not picSeis, which removes the old axis labels.
        g.Clear(BackColor)                                'Clear exist time axis,geop. nums. ... 
        Call DrawGeophoneAxis()                                    ' Display the number axis and its title
        NumLines = CInt(SweepTime / IncNum)           ' Find number of grid lines that can be drawn in time axis
        ' (Width - ClientRectangle.Width) / 2 is one border's thickness, so the axis lines up with
        ' the trace area.
        Strt_X = picSeis.Left + ((picSeis.Width - picSeis.ClientRectangle.Width) / 2) ' Mark beginning of
        ' traces 
        Strt_Y = picSeis.Top + picSeis.Height + LabelGap               ' Put it beneath the traces
        End_X = Strt_X + picSeis.ClientRectangle.Width                 ' Mark end of traces
        g.DrawLine(TmpPen, Strt_X, Strt_Y, End_X, Strt_Y)      ' Draw a line
        If DelayTime <> 0 Then                                      ' Determine number line to start with
            ' The label start and count follow the same rule as the printed time axis.
            If DelayTime Mod IncNum = 0 Then
                LineNum = CInt(DelayTime / IncNum)            ' at start of trace and label the values for
                NumLines = NumLines + 1
            Else
                LineNum = CInt(Int(DelayTime / IncNum)) + 1    ' the labels on time axis
                NumLines = NumLines - 1
            End If
            Y1 = Strt_Y
            For i = 0 To NumLines
                X1 = Strt_X + (picSeis.ClientRectangle.Width * ((LineNum * IncNum) - _
                    DelayTime) / SweepTime)
                If X1 <= Strt_X + picSeis.ClientRectangle.Width Then
                    g.DrawLine(TmpPen, X1, Y1, X1, Y1 + LabelGap)
                    Num = (IncNum * LineNum).ToString("###0")
                    SizeOfString = g.MeasureString(Num, LabelFont)
                    PosX = CInt(X1 - (SizeOfString.Width / 2))
                    PosY = CInt(Y1 + LabelGap + (SizeOfString.Height * 0.25))
                    g.DrawString(Num, LabelFont, Brushes.Black, PosX, PosY)
                    LineNum = LineNum + 1
                Else
                    Exit For
                End If
            Next
        Else
            Y1 = Strt_Y
            For i = 0 To NumLines
                X1 = Strt_X + (picSeis.ClientRectangle.Width * i * IncNum) / SweepTime
                If X1 <= Strt_X + picSeis.ClientRectangle.Width Then
                    g.DrawLine(TmpPen, X1, Y1, X1, Y1 + LabelGap)
                    Num = (IncNum * i).ToString("###0")
                    SizeOfString = g.MeasureString(Num, LabelFont)
                    PosX = CInt(X1 - (SizeOfString.Width / 2))
                    PosY = CInt(Y1 + LabelGap + (SizeOfString.Height * 0.25))
                    g.DrawString(Num, LabelFont, Brushes.Black, PosX, PosY)
                Else
                    Exit For
                End If
            Next
        End If
        Title = "Time (ms)"           ' String for time axis scale
        SizeOfString = g.MeasureString(Title, TitleFont)
        PosX = CInt(Strt_X + ((picSeis.ClientRectangle.Width - SizeOfString.Width) / 2))
        PosY = CInt(Strt_Y + (2 * SizeOfString.Height))
        g.DrawString(Title, TitleFont, Brushes.Black, PosX, PosY)

        ' Dispose to avoid memory leak   
        TmpPen.Dispose() : g.Dispose()
        LabelFont.Dispose() : TitleFont.Dispose()
    End Sub

#Region " General Subroutines "
    Private Function GetGraphicsObject(ByVal PltWindow As PictureBox) As Graphics
        ' Allows an image to be made visible while drawing (useful for long time jobs)  
        Dim g As Graphics, b As New Bitmap(PltWindow.Width, PltWindow.Height)

        ' Each call creates a new bitmap the size of the whole PictureBox and shows it at once,
        ' and releases the one it replaces.
        Dim OldImage As Image = PltWindow.Image
        PltWindow.Image = b                 ' Turn the drawing pad into an image               
        If OldImage IsNot Nothing Then OldImage.Dispose()
        g = Graphics.FromImage(b)           ' Create graphic object                            
        Return g
    End Function
#End Region

#Region " PrintDocument Subroutines "
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        PrntSeismogram(e)
    End Sub

#End Region

#Region " Button Events "

    Private Sub cmdDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDraw.Click
        Dim strMessage As String
        ' A flag left set by an earlier step, such as a failed save, must not stop this draw.
        ChkErr = 0
        ' Check for the wavelets to be displayed on screen                                  
        If RefrType = False And ReflType = False Then
            strMessage = "Type of analysis has not be selected!"
            MessageBox.Show(strMessage, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf optFor.Checked = False And optRev.Checked = False Then
            strMessage = "Direction of line has not been selected!"
            MessageBox.Show(strMessage, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            If optVariable.Checked Then
                WIGGLEtrace = False
            ElseIf optWiggle.Checked Then
                WIGGLEtrace = True
            ElseIf optVariable.Checked = False And optWiggle.Checked = False Then
                strMessage = "Trace style has not been selected!"
                MessageBox.Show(strMessage, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        If editSweep.Text = "" Then
            strMessage = "Sweep time has not been assigned a value!"
            MessageBox.Show(strMessage, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf Val(editSweep.Text) <= 0 Then
            strMessage = "An invalid SWEEP TIME has been entered!"
            MessageBox.Show(strMessage, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Val reads the boxes as the checks above do, so an empty delay is 0.
        SweepTime = Val(editSweep.Text) : DelayTime = Val(editDelay.Text)
        Me.Cursor = Cursors.WaitCursor
        ' DrawTimeAxis must run first. It sets IncNum, which PrntSeismogram and RefreshForm both
        ' rely on, and it clears the old axes from the form.
        Call DrawTimeAxis()                                                   ' Clear seismogram and draw grid lines        
        Call PlotSeismogram()                                                ' Plot seismogram if needed                   
        Me.Cursor = Cursors.Arrow
        ' If ChkErr is set, it is cleared and printing stays disabled.
        If ChkErr Then ChkErr = 0 : Exit Sub
        cmdDraw.Text = "Redraw Seismogram"
        ' Printing is enabled only after a completed draw. Every input handler disables it again,
        ' so a printout always matches the Trace, SweepLen and IncLine of the last draw.
        framePrntSel.Enabled = True : optSeisOnly.Enabled = True
        optSeisShortRept.Enabled = True : cmdPrint.Enabled = True
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Return to calling form                               
        Me.Close()
    End Sub

#End Region

#Region " chkRefract Events "

    Private Sub chkRefract_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRefract.CheckedChanged
        ' Select to draw refraction wavelets on screen                                  
        If chkRefract.Checked = True Then
            RefrType = True
        Else
            RefrType = False
        End If
        ' Changing any option makes the drawn record stale, so printing is turned off until the
        ' next draw.
        framePrntSel.Enabled = False
        optSeisOnly.Enabled = False
        optSeisShortRept.Enabled = False
        cmdPrint.Enabled = False
    End Sub

#End Region

#Region " chkReflect Events "

    Private Sub chkReflect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReflect.CheckedChanged
        ' Select to draw reflection wavelets on screen                                  
        If chkReflect.Checked = True Then
            ReflType = True
        Else
            ReflType = False
        End If
        framePrntSel.Enabled = False
        optSeisOnly.Enabled = False
        optSeisShortRept.Enabled = False
        cmdPrint.Enabled = False
    End Sub

#End Region

#Region " chkGrndRoll Events "

    Private Sub chkGrndRoll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGrndRoll.CheckedChanged
        ' Select to draw ground roll on screen                                          
        If chkGrndRoll.Checked = True Then
            GRNDroll = True
        ElseIf chkGrndRoll.Checked = False Then
            GRNDroll = False
        End If
        framePrntSel.Enabled = False
        optSeisOnly.Enabled = False
        optSeisShortRept.Enabled = False
        cmdPrint.Enabled = False
    End Sub

#End Region

#Region " chkAirWave Events "

    Private Sub chkAirWave_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAirWave.CheckedChanged
        ' Select to draw air wave on screen                                             
        If chkAirWave.Checked = True Then
            AIRwave = True
        ElseIf chkAirWave.Checked = False Then
            AIRwave = False
        End If
        framePrntSel.Enabled = False
        optSeisOnly.Enabled = False
        optSeisShortRept.Enabled = False
        cmdPrint.Enabled = False
    End Sub

#End Region

#Region " optFor Events "

    Private Sub optFor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFor.CheckedChanged
        ' Select a forward direction line (ie: Seismogram points upwards)               
        framePrntSel.Enabled = False
        optSeisOnly.Enabled = False
        optSeisShortRept.Enabled = False
        cmdPrint.Enabled = False
    End Sub

#End Region

#Region " optVariable Events "

    Private Sub optVariable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optVariable.CheckedChanged
        ' Select variable area trace on seismogram                                      
        framePrntSel.Enabled = False
        optSeisOnly.Enabled = False
        optSeisShortRept.Enabled = False
        cmdPrint.Enabled = False
    End Sub

#End Region

#Region " optRev Events "

    Private Sub optRev_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRev.CheckedChanged
        ' Select a reversed line(ie:Travel graph is drawn like a mirror image) 
        framePrntSel.Enabled = False
        optSeisOnly.Enabled = False
        optSeisShortRept.Enabled = False
        cmdPrint.Enabled = False
    End Sub

#End Region

#Region " optWiggle Events "

    Private Sub optWiggle_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optWiggle.CheckedChanged
        ' Select wiggle trace on seismogram                                          
        framePrntSel.Enabled = False
        optSeisOnly.Enabled = False
        optSeisShortRept.Enabled = False
        cmdPrint.Enabled = False
    End Sub

#End Region

#Region " editSweep Events "

    Private Sub editSweep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editSweep.TextChanged
        ' Enter sweep time which determines the portion of the seismogram to be displayed  
        framePrntSel.Enabled = False
        optSeisOnly.Enabled = False
        optSeisShortRept.Enabled = False
        cmdPrint.Enabled = False
    End Sub

#End Region

#Region " editDelay Events "

    Private Sub editDelay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editDelay.TextChanged
        ' Enter delay time to specify a portion of the seismogram to be displayed            
        framePrntSel.Enabled = False
        optSeisOnly.Enabled = False
        optSeisShortRept.Enabled = False
        cmdPrint.Enabled = False
    End Sub

#End Region

#Region " optSeisOnly Events "

    ''' <summary>
    ''' Only the selected option's handler changes PrntSeisOnly.
    ''' </summary>
    Private Sub optSeisOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSeisOnly.CheckedChanged
        ' Select to print the seismogram only                                           
        If optSeisOnly.Checked = True Then PrntSeisOnly = True
    End Sub

#End Region

#Region " optSeisShortRept Events "

    Private Sub optSeisShortRept_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSeisShortRept.CheckedChanged
        ' Select to print both the seismogram and short report                          
        If optSeisShortRept.Checked = True Then PrntSeisOnly = False
    End Sub

#End Region

#Region " cmdPrint Events "

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        If optSeisOnly.Checked = False And optSeisShortRept.Checked = False Then
            MessageBox.Show("What to print has NOT been selected.", "Warning", _
                             MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            Dim Result As DialogResult
            If PrntSeisOnly Then
                Dim frmAxis As New frmAxesDim()
                frmAxis.ShowDialog()                 ' Get time axis dimensions
                ' If ChkErr is set after the axis dialog, it is cleared and printing stops.
                If ChkErr Then ChkErr = 0 : Exit Sub
                ' The dialog edits a copy of the document settings, which are written back only on
                ' OK.
                PageSetupDialog.PageSettings = PrintDoc.DefaultPageSettings
                Dim b As DialogResult = PageSetupDialog.ShowDialog()
                If b = Windows.Forms.DialogResult.OK Then
                    PrintDoc.DefaultPageSettings = PageSetupDialog.PageSettings
                ElseIf b = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                ' Inches are used because PrntSeismogram draws with PageUnit set to Inch.
                If (SynSeisMod.xAxisIn > 5.5) And (PrintDoc.DefaultPageSettings.Landscape = False) Then
                    If MessageBox.Show( _
                        "You have selected a time axis dimension that will NOT fit on the" & _
                        " printed page in the portrait orientation.  A better selection" & _
                        " would be landscape.  Do you wish to continue?", _
                        "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
                End If
            Else
                ' The report layout always uses a 5.5 by 3.5 inch axis, replacing any earlier
                ' choice.
                SynSeisMod.xAxisIn = 5.5 : SynSeisMod.yAxisIn = 3.5
            End If
            PrintDialog.AllowPrintToFile = False
            PrintDialog.AllowSelection = False
            PrintDialog.AllowSomePages = False
            ' A new PrinterSettings starts the dialog from the default printer each time.
            PrintDialog.PrinterSettings = New System.Drawing.Printing.PrinterSettings()
            Result = PrintDialog.ShowDialog()
            If Result = Windows.Forms.DialogResult.OK Then
                ' The document prints on the printer and with the options picked in the dialog.
                PrintDoc.PrinterSettings = PrintDialog.PrinterSettings
                ' PrintPage never sets HasMorePages, so output is always a single page.
                PrintDoc.Print()
            ElseIf Result = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Print operation failed!" & vbNewLine & ex.Message, _
            "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

#End Region

#Region " frmPltSeis_Paint "

    Private Sub frmPltSeis_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The first paint is skipped. After that, every paint redraws the axes drawn outside the
        ' bitmap.
        Static NeedInitialLoad As Integer

        ' The first time we hit this sub, set the flag NeedInitialLoad.
        ' On the Me.Refresh, we won't go into this block again.
        If NeedInitialLoad = 0 Then
            NeedInitialLoad = 1
            Exit Sub
        End If

        ' Redraw things as needed
        RefreshForm()
    End Sub

    ''' <summary>
    ''' This repeats the axis drawing of DrawTimeAxis and DrawGeophoneAxis for repaints, but with
    ''' Arial fonts.
    ''' </summary>
    Private Sub RefreshForm()
        ' Nothing to redraw before the first seismogram has been drawn
        If IncNum = 0 Then Exit Sub

        Dim LabelGap As Integer
        Dim TmpPen As New Pen(Color.Black, 1), g As Graphics
        Dim LabelFont As New Font("Arial", 8, FontStyle.Bold)
        Dim TitleFont As New Font("Arial", 10, FontStyle.Bold)
        Dim LineNum As Integer, SizeOfString As SizeF
        Dim TextLen As Integer
        Dim NumLines, PosX, PosY As Integer, Title As String

        LabelGap = 6                                    ' Amount of space between numbers and lines
        g = CreateGraphics()
        g.Clear(BackColor)
        NumLines = CInt(SweepTime / IncNum)           ' Find number of grid lines that can be drawn in time axis
        Strt_X = picSeis.Left + ((picSeis.Width - picSeis.ClientRectangle.Width) / 2) ' Mark beginning of
        ' traces
        Strt_Y = picSeis.Top + picSeis.Height + LabelGap               ' Put it beneath the traces
        End_X = Strt_X + picSeis.ClientRectangle.Width                 ' Mark end of traces
        g.DrawLine(TmpPen, Strt_X, Strt_Y, End_X, Strt_Y)      ' Draw a line
        If DelayTime <> 0 Then                                      ' Determine number line to start with
            If DelayTime Mod IncNum = 0 Then
                LineNum = CInt(DelayTime / IncNum)            ' at start of trace and label the values for
                NumLines = NumLines + 1
            Else
                LineNum = CInt(Int(DelayTime / IncNum)) + 1    ' the labels on time axis
                NumLines = NumLines - 1
            End If
            Y1 = Strt_Y
            For i = 0 To NumLines
                X1 = Strt_X + (picSeis.ClientRectangle.Width * ((LineNum * IncNum) - _
                        DelayTime) / SweepTime)
                If X1 <= Strt_X + picSeis.ClientRectangle.Width Then
                    g.DrawLine(TmpPen, X1, Y1, X1, Y1 + LabelGap)
                    Num = (IncNum * LineNum).ToString("###0")
                    SizeOfString = g.MeasureString(Num, LabelFont)
                    PosX = CInt(X1 - (SizeOfString.Width / 2))
                    PosY = CInt(Y1 + LabelGap + (SizeOfString.Height * 0.25))
                    g.DrawString(Num, LabelFont, Brushes.Black, PosX, PosY)
                    LineNum = LineNum + 1
                Else
                    Exit For
                End If
            Next
        Else
            Y1 = Strt_Y
            For i = 0 To NumLines
                X1 = Strt_X + (picSeis.ClientRectangle.Width * i * IncNum) / SweepTime
                If X1 <= Strt_X + picSeis.ClientRectangle.Width Then
                    g.DrawLine(TmpPen, X1, Y1, X1, Y1 + LabelGap)
                    Num = (IncNum * i).ToString("###0")
                    SizeOfString = g.MeasureString(Num, LabelFont)
                    PosX = CInt(X1 - (SizeOfString.Width / 2))
                    PosY = CInt(Y1 + LabelGap + (SizeOfString.Height * 0.25))
                    g.DrawString(Num, LabelFont, Brushes.Black, PosX, PosY)
                Else
                    Exit For
                End If
            Next
        End If
        Title = "Time (ms)"           ' String for time axis scale
        SizeOfString = g.MeasureString(Title, TitleFont)
        PosX = CInt(Strt_X + ((picSeis.ClientRectangle.Width - SizeOfString.Width) / 2))
        PosY = CInt(Strt_Y + (2 * SizeOfString.Height))
        g.DrawString(Title, TitleFont, Brushes.Black, PosX, PosY)
        ' Display the geophone number axis
        GridInc = picSeis.ClientRectangle.Height / 25
        Strt_X = picSeis.Left
        Strt_Y = picSeis.Top + GridInc
        For i = 1 To MAXPHONES
            If optFor.Checked Then
                Num = (25 - i).ToString("##")
            ElseIf optRev.Checked Then
                Num = i.ToString("##")
            End If
            SizeOfString = g.MeasureString(Num, LabelFont)
            PosX = CInt(Strt_X - SizeOfString.Width - LabelGap)
            PosY = CInt(Strt_Y + (i * GridInc) - GridInc - (SizeOfString.Height / 2))
            g.DrawString(Num.PadLeft(2), LabelFont, Brushes.Black, PosX, PosY)
        Next
        Title = "Geophone Number"       ' String for vertical axis scale
        TextLen = SizeOfString.Width
        PosX = CInt(Strt_X - (2 * LabelGap) - (TextLen * 1.5))
        SizeOfString = g.MeasureString(Title, TitleFont)
        PosX = CInt(picSeis.Left - (2.5 * LabelGap) - TextLen - (SizeOfString.Height))
        PosY = CInt(picSeis.Top + ((picSeis.Height + SizeOfString.Width) / 2))
        g.TranslateTransform(PosX, PosY)
        g.RotateTransform(270)
        g.DrawString(Title, TitleFont, Brushes.Black, 0, 0)
        g.ResetTransform()
        ' Dispose to avoid memory leak
        TmpPen.Dispose() : g.Dispose()
        LabelFont.Dispose() : TitleFont.Dispose()
    End Sub
#End Region

End Class
