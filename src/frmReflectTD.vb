Public Class frmReflectTD

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Form Level Constant and Variable Declarations "

    ''' <summary>
    ''' These scales are set by the axis routines during Paint and reused by PlotTDgraf, PrntTDgraf
    ''' and the mouse lookup; they are 0 until the first paint.
    ''' </summary>
    Dim MaxTime, MaxDist, TimeScale, DistScale As Single
    Dim GeoXY(,,) As Single
    Dim DirXY(,) As Single
    ''' <summary>
    ''' i and n are shared by several routines, so none of them can rely on a counter's value after
    ''' calling another.
    ''' </summary>
    Dim i, n, nFaces As Integer
    Dim PltColors() As System.Drawing.Color = {Color.Red, Color.DarkGreen, _
    Color.DarkBlue, Color.Magenta, Color.Brown, Color.DarkGray, Color.DarkCyan, _
    Color.Maroon, Color.BlueViolet, Color.DarkKhaki, Color.Black}
    ''' <summary>
    ''' TicLen is in screen pixels; several axis positions are offset by TicLen / 2 = 3.
    ''' </summary>
    Dim TicLen As Integer = 6
    Dim xTitle, yTitle As String

#End Region

#Region " Form and Control Event Handler Methods "

    Private Sub frmReflectTD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Put project title into the form caption bar:
        Me.Text = "Reflection Time-Distance Curve: " & Project.Title

        'Arrange the status bar info panels:
        panGeoNum.Width = panGeoStatus.Width / 4
        ' panGeoNum.Width is a quarter of the status bar (1149 / 4 = 287.25, stored as 287); the
        ' other three panels copy it and are laid side by side from x = 0.
        panOffset.Width = panGeoNum.Width
        panArrTime.Width = panGeoNum.Width
        panLayerNum.Width = panGeoNum.Width
        panGeoNum.Left = 0
        panOffset.Left = panGeoNum.Left + panGeoNum.Width
        panArrTime.Left = panOffset.Left + panOffset.Width
        panLayerNum.Left = panArrTime.Left + panArrTime.Width
        ' Each top is the status bar's Top minus one panel height, so the row sits directly above
        ' the docked bar.
        panGeoNum.Top = panGeoStatus.Top - panGeoNum.Height
        panOffset.Top = panGeoStatus.Top - panGeoNum.Height
        panArrTime.Top = panGeoStatus.Top - panGeoNum.Height
        panLayerNum.Top = panGeoStatus.Top - panGeoNum.Height
        lblStatus.Left = (panGeoStatus.Width - lblStatus.Width) / 2

    End Sub

    Private Sub frmReflectTD_Paint(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The order matters: DrawTimeAxis sets MaxTime and nFaces, DrawDistanceAxis sets MaxDist,
        ' DistScale and xTitle, and PlotTDgraf divides by MaxTime and MaxDist. Printing and the
        ' right-click lookup also use whatever the last paint left in these fields.
        Try
            ' Axes and legend are drawn straight onto the form surface, which a repaint erases, so
            ' all three steps run on every Paint; only the curves are kept, in the bitmap held by
            ' picTD.Image.
            DrawTimeAxis()
            DrawDistanceAxis()
            PlotTDgraf()
        Catch ex As Exception
            MessageBox.Show("Plot operation failed!  Form incomplete." & _
                            vbCrLf & ex.Message, "Plotting Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub picTD_MouseDown(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTD.MouseDown

        ' Delta of 3 matches the 6 by 6 dots that PlotTDgraf draws from 3 pixels left of and above
        ' each point, so a click on a drawn dot is within tolerance.
        Dim Delta As Integer = 3

        If e.Button = MouseButtons.Right Then           'Mouse pointer MUST be at the coordinates

            ' The panels are shown on every right click, hit or not; with no hit the labels keep
            ' the text of the previous hit, and before any hit they are blank.
            panGeoNum.Visible = True                    'of a geophone on the plot when the right
            panOffset.Visible = True                    'mouse button is clicked.  There is a
            panArrTime.Visible = True                   'tolerance defined by Delta, which accounts
            panLayerNum.Visible = True                  'for the dot size on the screen.
            lblGeoNum.Visible = True
            lblOffset.Visible = True
            lblArrTime.Visible = True
            lblLayerNum.Visible = True

            'First check to see if the click was on a direct wave arrival:
            For i = 1 To MAXPHONES
                ' DirXY holds each direct-wave dot's position from the last PlotTDgraf (column 1 =
                ' x, 2 = y) for geophones 1 to 24, in the same picture-box coordinates as e.X and
                ' e.Y; row 0 is unused.
                If e.X >= (DirXY(i, 1) - Delta) And e.X <= (DirXY(i, 1) + Delta) Then
                    If e.Y >= (DirXY(i, 2) - Delta) And e.Y <= (DirXY(i, 2) + Delta) Then
                        'Then report information for the selected geophone:
                        lblGeoNum.Text = "  Geophone Number: " & i.ToString
                        ' Column 1 of RFL_Times is the direct-wave time, in msec, for each
                        ' geophone.
                        lblOffset.Text = "  Offset: " & Format(Project.GeoSpacing(i), "##,##0.0") & Dlbl
                        lblArrTime.Text = "  Arrival Time: " & Format(Project.RFL_Times(i, 1), "#,##0.0") & " msec"
                        lblLayerNum.Text = "  Direct Wave Arrival"
                        ' Exit For only leaves this loop, so the reflected-wave search below still
                        ' runs, and a reflected dot within Delta overwrites what is shown here.
                        Exit For
                    End If
                End If
            Next i

            'Then check to see if the click was on a reflected wave arrival:
            For n = 2 To (nFaces + 1)
                For i = 1 To MAXPHONES
                    If e.X >= (GeoXY(n - 1, i, 1) - Delta) And e.X <= (GeoXY(n - 1, i, 1) + Delta) Then
                        If e.Y >= (GeoXY(n - 1, i, 2) - Delta) And e.Y <= (GeoXY(n - 1, i, 2) + Delta) Then
                            'Then report information for the selected geophone:
                            lblGeoNum.Text = "  Geophone Number: " & i.ToString
                            lblOffset.Text = "  Offset: " & Format(Project.GeoSpacing(i), "#,##0.0") & Dlbl
                            lblArrTime.Text = "  Arrival Time: " & _
                                                 Format(Project.RFL_Times(i, n), "#,##0.0") & " msec"
                            lblLayerNum.Text = "  Interface No: " & (n - 1).ToString
                            ' This leaves only the geophone loop; the interface loop carries on,
                            ' so where dots overlap the highest-numbered matching interface is the
                            ' one reported.
                            Exit For
                        End If
                    End If
                Next i
            Next n
        End If

    End Sub

    Private Sub PrintDoc_PrintPage(ByVal sender As Object, _
        ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        PrntTDgraf(e)
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles cmdPrint.Click

        Try
            ' A flag left set by an earlier step, such as a failed save, must not stop this print.
            ChkErr = 0
            'First display the print options form:
            Dim frmSelPrnt As New frmSelPrnt
            frmSelPrnt.ShowDialog()
            ' A nonzero ChkErr stops the print; it is set back to 0 so the next check starts from
            ' a cleared flag.
            If ChkErr <> 0 Then
                ChkErr = 0
                Exit Sub
            End If

            ' The axes dialog is shown only for a plot-only page; otherwise the plot size is fixed
            ' at 4.75 by 3.25 inches.
            If PrntTDOnly = True Then
                Dim frmAxesDim As New frmAxesDim
                frmAxesDim.ShowDialog()
                If ChkErr <> 0 Then
                    ChkErr = 0
                    Exit Sub
                End If

                'Specify current printer page setup:
                PageSetupDialog.PageSettings = PrintDoc.DefaultPageSettings
                'Now show the page setup dialog:
                Dim PrntResult As DialogResult = PageSetupDialog.ShowDialog()
                ' A result other than OK or Cancel falls through and prints with the page settings
                ' unchanged.
                If PrntResult = DialogResult.OK Then
                    PrintDoc.DefaultPageSettings = PageSetupDialog.PageSettings
                ElseIf PrntResult = DialogResult.Cancel Then
                    Exit Sub
                End If
                ' xAxisIn is in inches; a plot wider than 5.5 inches in portrait only raises a
                ' warning, and the user may still go on.
                If xAxisIn > 5.5! And PrintDoc.DefaultPageSettings.Landscape = False Then
                    PrntResult = MessageBox.Show("You have selected a distance axis " & _
                    "dimension that will NOT fit on the printed page in the portrait " & _
                    "orientation.  A better selection would be landscape.  " & _
                    "Do you wish to continue?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If PrntResult = DialogResult.No Then
                        Exit Sub
                    End If
                End If
            Else
                xAxisIn = 4.75!
                yAxisIn = 3.25!
            End If

            'Show the standard Windows print dialog box:
            Dim prntRes As DialogResult
            ' A new PrinterSettings each time makes the dialog open on the default printer rather
            ' than on the last choice.
            PrintDialog.PrinterSettings = New System.Drawing.Printing.PrinterSettings
            prntRes = PrintDialog.ShowDialog
            If prntRes = DialogResult.OK Then
                ' The document prints on the printer and with the options picked in the dialog.
                PrintDoc.PrinterSettings = PrintDialog.PrinterSettings
                ' Print raises PrintPage, which draws through PrntTDgraf using the scales and
                ' titles left by the last screen paint.
                PrintDoc.Print()
            ElseIf prntRes = DialogResult.Cancel Then
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Print operation failed!" & vbCrLf & ex.Message, "Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

#End Region

#Region " Sub and Function Definitions "

    Private Sub PlotTDgraf()

        ' Dots are 6 by 6 pixels drawn from 3 pixels up and left of each point, so each one is
        ' centred on its arrival; Delta in picTD_MouseDown depends on this size.
        Dim DotSize As New Size(6, 6)
        Dim j, nLayer As Integer                              'Counters
        Dim LGBrush As SolidBrush
        Dim LGPen As New Pen(PltColors(0), 1.0!)
        ' Each paint replaces picTD.Image with a fresh bitmap, so curves from an earlier paint do
        ' not remain. g is disposed at the end; the bitmap stays with picTD.
        Dim g As Graphics = GetGraphicsObject()
        Dim xOrigin As Single = 0
        Dim yOrigin As Single
        Dim xLower, yLower As Single
        Dim xUpper, yUpper As Single
        Dim ptSpot, ptLayer As Point

        'The curves start at the lower left corner of the picture image:
        yOrigin = Me.picTD.ClientRectangle.Height

        'Initialize the geophone arrival time array, which is three-dimensional;
        'locations (N,X,Y), N = 1, 2, ... are the arrival points of the N-th reflections:
        ReDim GeoXY(Project.Interfaces + 1, MAXPHONES, 2)

        'Initialize the direct wave arrival array, which is two-dimensional:
        ReDim DirXY(MAXPHONES, 2)

        'Need to plot the direct wave first (it should be solid line):
        xLower = xOrigin
        yLower = yOrigin                                'msec (on y-axis) and distance (on x-axis)
        For j = 1 To MAXPHONES
            ' Worked example: client width 600, MaxDist 240 and an offset of 60 give x = 150;
            ' client height 400, MaxTime 80 and a time of 20 give y = 400 - 100 = 300.
            xUpper = xOrigin + Me.picTD.ClientRectangle.Width * (Project.GeoSpacing(j) / MaxDist)
            yUpper = yOrigin - Me.picTD.ClientRectangle.Height * (Project.RFL_Times(j, 1) / MaxTime)
            ' PltColors(0) is red, the same colour used for the direct-wave dots and its legend
            ' row.
            g.DrawLine(LGPen, xLower, yLower, xUpper, yUpper)
            xLower = xUpper
            yLower = yUpper
        Next j

        'Next plot the dots on the direct wave dissimination curve:
        For j = 1 To MAXPHONES
            xLower = xOrigin + Me.picTD.ClientRectangle.Width * (Project.GeoSpacing(j) / MaxDist)
            yLower = yOrigin - Me.picTD.ClientRectangle.Height * (Project.RFL_Times(j, 1) / MaxTime)
            DirXY(j, 1) = xLower            'Save coordinates in array for later use
            DirXY(j, 2) = yLower
            ptSpot = New Point(CInt(xLower - 3), CInt(yLower - 3))
            g.FillRectangle(Brushes.Red, New Rectangle(ptSpot, DotSize))
        Next j

        'Finally, loop through successive LAYER arrivals to generate and plot the
        'geophone arrivals:
        For nLayer = 2 To Project.Layers

            'Set the brush color for the reflected arrival plots:
            LGBrush = New SolidBrush(PltColors(nLayer - 1))
            LGPen.Color = PltColors(nLayer - 1)

            'OK, now the near-offset starting point:
            xLower = xOrigin + Me.picTD.ClientRectangle.Width * (Project.GeoSpacing(1) / MaxDist)
            yLower = yOrigin - Me.picTD.ClientRectangle.Height * (Project.RFL_Times(1, nLayer) / MaxTime)

            'Then the rest of the offsets when necessary:
            For j = 2 To MAXPHONES
                xUpper = xOrigin + Me.picTD.ClientRectangle.Width * (Project.GeoSpacing(j) / MaxDist)
                yUpper = yOrigin - Me.picTD.ClientRectangle.Height * (Project.RFL_Times(j, nLayer) / MaxTime)
                g.DrawLine(LGPen, xLower, yLower, xUpper, yUpper)
                xLower = xUpper
                yLower = yUpper
            Next j

            'Last, plot the dots on the dissimination curve:
            For j = 1 To MAXPHONES
                xLower = xOrigin + Me.picTD.ClientRectangle.Width * (Project.GeoSpacing(j) / MaxDist)
                yLower = yOrigin - Me.picTD.ClientRectangle.Height * (Project.RFL_Times(j, nLayer) / MaxTime)
                GeoXY(nLayer - 1, j, 1) = xLower            'Save coordinates in array for later use
                GeoXY(nLayer - 1, j, 2) = yLower
                ptLayer = New Point(CInt(xLower - 3), CInt(yLower - 3))
                g.FillRectangle(LGBrush, New Rectangle(ptLayer, DotSize))
            Next j
            LGBrush.Dispose()

        Next nLayer

        'And now draw the legend:
        DrawLegend()

        'Release GDI resources when done:
        g.Dispose()
        LGPen.Dispose()

    End Sub

    Private Function GetMaxTime() As Single

        'This function examines the layer arrival time data and returns the maximum value.
        'Its value should be slightly greater than that value, to accomondate all points:
        Dim MaxTime As Single = Project.RFL_Times(MAXPHONES, 1) 'Max time occurs on the 24th geophone,
        'on the direct wave or on one of the reflections plotted beside it:
        For nLayer As Integer = 2 To Project.Layers
            If Project.RFL_Times(MAXPHONES, nLayer) > MaxTime Then MaxTime = Project.RFL_Times(MAXPHONES, nLayer)
        Next nLayer

        If MaxTime <= 10.0! Then
            ' Rounds up to the next whole unit above the value: 7.3 gives 8, and exactly 10 gives
            ' 11.
            MaxTime = Int(MaxTime) + 1
        ElseIf MaxTime > 10.0! Then
            ' Rounds up to the next multiple of 10 strictly above: 47 gives 50 and 50 gives 60.
            ' DrawTimeAxis then rounds once more to its own tic scale.
            MaxTime = (Int(MaxTime / 10.0!) + 1) * 10
        End If

        'Return the function value:
        GetMaxTime = MaxTime

    End Function

    Private Sub DrawDistanceAxis()

        'Draw the distance axis on the strip chart plot, starting
        'at the IP (i.e., interpretation point), which is the
        'starting location for all the time lines on the chart.
        Dim dtAxis As String                                    'Offset distance axis variable
        ' Ten intervals give 11 tics. PrntTDgraf reuses DistScale with its own nMax = 10, so the
        ' two counts have to stay equal for the printed labels to match.
        Dim nTicMarks As Integer = 10

        'First create a pen for drawing graphics on the screen:
        Dim MyPen As New Pen(System.Drawing.Color.Black, 1.0!)
        Dim g As Graphics = Me.CreateGraphics()                 'GDI graphic object
        Dim TinyFont As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim SmallFont As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

        If Project.Units = "E" Then                             'Label the x axis for either English or
            xTitle = "Distance (ft)"                            'metric units
        Else
            xTitle = "Distance (m)"
        End If

        'NOTE CAREFULLY:
        'Remember that a border is drawn AROUND the picture box, with a
        'picture (or image) drawn INSIDE of this space.  Pay close attention
        'to which area is being measured--the entire control or its image.
        'For drawing applications, the image must be referenced, while for
        'form placement, the control's overall dimensions must be used.

        'Determine the upper left starting point for the distance line:
        Dim xLoc As Single = Me.picTD.Left + (Me.picTD.Width - Me.picTD.ClientRectangle.Width) / 2
        ' The line runs TicLen / 2 = 3 pixels below the bottom edge of the control.
        Dim yLoc As Single = Me.picTD.Top + Me.picTD.Height + TicLen * 0.5!
        Dim xSpacing, SpacePixels As Single

        'Draw the distance scale line:
        g.DrawLine(MyPen, xLoc, yLoc, xLoc + Me.picTD.ClientRectangle.Width, yLoc)

        'Now label the distance axis starting at the IP and working to the right.
        'Set the max number of tic marks and compute the tic spacing:
        MaxDist = Project.GeoSpacing(MAXPHONES)
        DistScale = MaxDist / nTicMarks
        SpacePixels = Me.picTD.ClientRectangle.Width / nTicMarks

        'Display tic labels:
        For i = 0 To nTicMarks
            dtAxis = Format((i * DistScale), "###0.0")
            xSpacing = xLoc + i * SpacePixels
            g.DrawLine(MyPen, xSpacing, yLoc, xSpacing, yLoc + TicLen)

            'Measure string width and display for current distance axis name:
            Dim dtSS As New SizeF
            dtSS = g.MeasureString(dtAxis, TinyFont)
            Dim xx As Integer = CInt(xSpacing - dtSS.Width / 2.0!)
            Dim yy As Integer = CInt(yLoc + TicLen + dtSS.Height * 0.25!)

            'Draw current distance axis label on the distance line axis:
            g.DrawString(dtAxis, TinyFont, New SolidBrush(Color.Black), xx, yy)
        Next i

        'Finally, draw the label onto the distance line:
        Dim strSS As New SizeF
        strSS = g.MeasureString(xTitle, SmallFont)
        Dim xBig As Integer = CInt(xLoc + (Me.picTD.ClientRectangle.Width - strSS.Width) / 2.0!)
        Dim yBig As Integer = CInt(yLoc + strSS.Height * 2.0!)

        'Draw the distance axis title below the distance line axis:
        g.DrawString(xTitle, SmallFont, New SolidBrush(Color.Black), xBig, yBig)

        'To complete routine, release GDI objects and resources:
        MyPen.Dispose()
        g.Dispose()
        TinyFont.Dispose()
        SmallFont.Dispose()

    End Sub

    Private Sub DrawTimeAxis()

        'Draw the TIME (seconds) axis on the strip chart plot.  Note that
        'there real job of this routine is to generate the full axis from
        'zero to the MaxTime variable, and this requires determination of the
        'number of tic marks by assignment of a time scale with the following
        'limitations:
        '
        '   Time Scale  Number of Tics      Multiplier (Range Number)
        '     1.0000         MaxTime                  1
        '   + 10.000        MaxTime / 10             10
        '   + 20.000        MaxTime / 20            100
        '   + 50.000        MaxTime / 50            200
        '   +100.000        MaxTime / 100           500
        '   +200.000        MaxTime / 200          1000
        '   +500.000        MaxTime / 500          2000
        '      ~              MaxTime

        'First create a pen for drawing graphics on the screen (does not
        'plot anything, but holds the parameters for the graphic drawing here):
        Dim MyPen As New Pen(System.Drawing.Color.Black, 1.0!)

        'Create a GDI graphics object for graphic plotting on the screen:
        Dim g As Graphics = Me.CreateGraphics()

        'Start with a bit of dimensioning:
        Dim nTicMarks As Integer                       'Number of tic marks on time axis

        'Then create fonts for this operation.  ALL fonts must be disposed
        'of properly, so the following font objects must be carefully treated
        'before the subroutine returns:
        Dim TinyFont As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim SmallFont As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

        'Clean up some timing info for reuse from arrays:
        nFaces = Project.Interfaces

        'Then, determine the time axis max value and tic scale:
        MaxTime = GetMaxTime()          'Max time value is stored in form level variable
        ' Ranges include their upper bound: exactly 100 uses TimeScale 10 and ends as 110, exactly
        ' 200 uses 20 and ends as 220.
        If MaxTime <= 10.0! Then
            ' GetMaxTime has made MaxTime whole here, so each millisecond gets a tic.
            TimeScale = 1.0!
            nTicMarks = Int(MaxTime / TimeScale)
        ElseIf MaxTime > 10.0! And MaxTime <= 100.0! Then
            ' Worked example: GetMaxTime turns 55 into 60, then nTicMarks = Int(60 / 10) + 1 = 7
            ' and MaxTime = 70, so in these branches the top of the axis always lands on a tic.
            TimeScale = 10.0!
            nTicMarks = CInt(Int(MaxTime / TimeScale) + 1)
            MaxTime = nTicMarks * TimeScale
        ElseIf MaxTime > 100.0! And MaxTime <= 200.0! Then
            TimeScale = 20.0!
            nTicMarks = CInt(Int(MaxTime / TimeScale) + 1)
            MaxTime = nTicMarks * TimeScale
        ElseIf MaxTime > 200.0! And MaxTime <= 500.0! Then
            TimeScale = 50.0!
            nTicMarks = CInt(Int(MaxTime / TimeScale) + 1)
            MaxTime = nTicMarks * TimeScale
        ElseIf MaxTime > 500.0! And MaxTime <= 1000.0! Then
            TimeScale = 100.0!
            nTicMarks = CInt(Int(MaxTime / TimeScale) + 1)
            MaxTime = nTicMarks * TimeScale
        ElseIf MaxTime > 1000.0! And MaxTime <= 2000.0! Then
            TimeScale = 200.0!
            nTicMarks = CInt(Int(MaxTime / TimeScale) + 1)
            MaxTime = nTicMarks * TimeScale
        ElseIf MaxTime > 2000.0! Then
            TimeScale = 500.0!
            nTicMarks = CInt(Int(MaxTime / TimeScale) + 1)
            MaxTime = nTicMarks * TimeScale
        End If

        'NOTE CAREFULLY:
        'Remember that a border is drawn AROUND the picture box, with a
        'picture (or image) drawn INSIDE of this space.  Pay close attention
        'to which area is being measured--the entire control or its image.
        'For drawing applications, the image must be referenced, while for
        'form placement, the control's overall dimensions must be used.

        'Next, determine the upper left (x,y) coordinate for geometric 
        'construction of the time axis line:
        Dim xLoc As Single = Me.picTD.Left - (TicLen * 0.5!)
        Dim yLoc As Single = Me.picTD.Top + Me.picTD.Height - _
                       (Me.picTD.Height - Me.picTD.ClientRectangle.Height) / 2

        'Draw the time axis line:
        g.DrawLine(MyPen, xLoc, yLoc, xLoc, yLoc - Me.picTD.ClientRectangle.Height)

        'Draw parallel time axis to the right of the box for convenience:
        Dim xR As Single = xLoc + Me.picTD.Width + TicLen
        Dim yR As Single = yLoc
        g.DrawLine(MyPen, xR, yR, xR, yR - Me.picTD.ClientRectangle.Height)

        '(2) Now label the time axis starting at the ip and work up:
        ' *NOTE carefully the difference between pixel spacing of a control
        '  and its image.  The drawing dimentions (and for the most part,
        '  form placement also) must be based on the image, not the control.
        Dim SpacePixels As Single
        ' Where MaxTime = nTicMarks * TimeScale, this spacing puts the top tic label at MaxTime,
        ' level with the top of the image area.
        SpacePixels = Me.picTD.ClientRectangle.Height / nTicMarks
        Dim xSpacing, ySpacing As Single            'Axis spacing variables (for location)
        Dim dtAxis As String                        'Time axis label variable
        Dim ytSS As New SizeF
        Dim xx, yy As Integer

        For i = 0 To nTicMarks
            Dim tSingle As Single = TimeScale * i       'Extract a graph time interval
            dtAxis = tSingle.ToString("###0.0")         'Convert to string with maximum of 1 decimal
            xSpacing = xLoc
            ySpacing = yLoc - i * SpacePixels

            'Draw current tic to the time line axis  on the left
            g.DrawLine(MyPen, xSpacing, ySpacing, xSpacing - TicLen, ySpacing)

            'Measure string width and display for current time axis name:
            ytSS = g.MeasureString(dtAxis, TinyFont)
            xx = CInt(xSpacing - ytSS.Width - TicLen * 1.5!)
            yy = CInt(ySpacing - (ytSS.Height / 2))

            'Draw current time axis label on the time line axis:
            g.DrawString(dtAxis, TinyFont, New SolidBrush(Color.Black), xx, yy)

            'Draw current tic to the time line axis on the right
            xR = xLoc + Me.picTD.Width + TicLen           'Keep separate x dimension for clarity
            g.DrawLine(MyPen, xR, ySpacing, xR + TicLen, ySpacing)

            'Measure string width and display for current time axis name:
            ytSS = g.MeasureString(dtAxis, TinyFont)
            xx = CInt(xR + TicLen)
            yy = CInt(ySpacing - ytSS.Height / 2)

            'Draw current time axis label on the time line axis:
            g.DrawString(dtAxis, TinyFont, New SolidBrush(Color.Black), xx, yy)
        Next i
        yTitle = "Time (ms)"

        '(3) Finally, draw the rotated time axis label to the left of the timeline:
        Dim ySize As Integer = CInt(ytSS.Width)
        xx = CInt(xLoc - TicLen - ySize * 1.5! - ytSS.Height)
        ytSS = g.MeasureString(yTitle, SmallFont)
        ' With a 270 degree rotation the text runs upward from the translated point, so yy is half
        ' the title width below the control's centre.
        yy = CInt(Me.picTD.Top + (Me.picTD.Height + ytSS.Width) / 2)
        g.TranslateTransform(xx, yy)
        g.RotateTransform(270)

        'Draw current y axis label on the left side of the time line axis:
        g.DrawString(yTitle, SmallFont, New SolidBrush(Color.Black), 0, 0)

        'Then draw rotated time axis label to the right of the timeline:
        xx = CInt(xLoc + Me.picTD.Width + TicLen + 1.5! * ySize + ytSS.Height)
        ' The 90 degree text runs downward from its start, so this point is half the title width
        ' above the centre.
        yy = CInt(Me.picTD.Top + (Me.picTD.Height - ytSS.Width) / 2)
        ' The transform is reset first; otherwise the second translation would be applied in the
        ' already rotated frame.
        g.ResetTransform()
        g.TranslateTransform(xx, yy)
        g.RotateTransform(90.0!)

        'Draw current y axis label on the right side of the time line axis:
        g.DrawString(yTitle, SmallFont, New SolidBrush(Color.Black), 0, 0)

        'Release the GDI resources:
        g.ResetTransform()
        g.Dispose()

        'Also release other objects created in this procedure:
        TinyFont.Dispose()
        SmallFont.Dispose()
        MyPen.Dispose()

    End Sub

    Private Sub DrawLegend()

        Dim Str As String
        Dim rect As Rectangle
        Dim MyPen As Pen
        Dim MyBrush As SolidBrush
        Dim LegFont As New Font("Arial", 10, FontStyle.Regular)
        Dim g As Graphics = Me.CreateGraphics()
        ' Line spacing and label centring come from the height of one character in LegFont.
        Dim sz As SizeF = g.MeasureString("O", LegFont)
        Dim dy, ix, iy As Integer
        Dim x1, x2 As Single
        Dim y As Single

        'First define the line spacing for the legend(font dependent):
        dy = CInt(sz.Height * 1.25!)

        'Then define the upper left corner coordinate for the rectangle
        'that contains the legend title, interface lines and labels:
        rect.X = lblLegend.Left
        rect.Y = CInt(lblLegend.Top + (lblLegend.Height * 1.5!))
        rect.Width = lblLegend.Width
        ' The box holds Interfaces + 2 rows of dy, leaving one dy above the first entry and below
        ' the last. Example: a 16-pixel character gives dy = 20, and 3 interfaces give a 100-pixel
        ' box.
        rect.Height = dy * (Project.Interfaces + 2)

        'Set up starting drawing endpoint for legend line-column:
        x1 = rect.X + 25
        y = rect.Y + dy

        g.DrawRectangle(Pens.Black, rect)
        'Draw in the interface lines and text:
        For i = 0 To Project.Interfaces
            x2 = x1 + 30
            MyPen = New Pen(PltColors(i), 1)
            g.DrawLine(MyPen, x1, y, x2, y)
            ix = CInt(x2 + 10)
            iy = CInt(y - sz.Height / 2)
            ' Row i uses PltColors(i), the colour PlotTDgraf uses for interface i, with row 0 the
            ' red direct wave; PltColors limits this to 10 interfaces.
            If i = 0 Then
                Str = "Direct"
            Else
                Str = "Interface " & i.ToString
            End If
            MyBrush = New SolidBrush(PltColors(i))
            g.DrawString(Str, LegFont, MyBrush, ix, iy)
            y += dy

            'Dispose of objects that require resource links to GDI:
            MyPen.Dispose()
            MyBrush.Dispose()
        Next i

        g.Dispose()
        LegFont.Dispose()

    End Sub

    Private Sub PrntTDgraf(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim yTitle As String                                  'Time axis label
        Dim j As Integer                                      'Counters
        Dim UsePen As Pen
        Dim xLower, yLower As Single
        Dim xUpper, yUpper As Single
        Dim xCenter, yCenter As Single
        Dim DotWidth As Single = 0.05
        Dim DotHeight As Single = 0.05
        Dim SmallDot As Single = 0.025

        'Set up locations for fonts:
        Dim fBig As New Font("Arial", 14, FontStyle.Bold)
        Dim fMed As New Font("Arial", 12, FontStyle.Bold)
        Dim fTiny As New Font("Arial", 10, FontStyle.Bold)
        ' PageUnit is set to inches below, so every length, pen width and position in this routine
        ' is in inches; tY is 0.05 inch.
        Dim tY As Single = 0.05                               'Tic length (inches)

        'Set up pen attributes
        UsePen = New Pen(Color.Black, 0.01)

        'First set up printer page setting for input dialog:
        With e
            .Graphics.PageUnit = GraphicsUnit.Inch
        End With

        'Then default parameters:
        Dim Right As Single = 1.0      'Define page margins (one inch=default)
        Dim Left As Single = 1.0
        Dim Bottom As Single = 1.0
        Dim Top As Single = 1.0
        Dim w, h As Single
        'Now set page margins and orientation for selected printer:
        If PrintDoc.DefaultPageSettings.Landscape = False Then
            With PrintDoc.DefaultPageSettings.PaperSize
                ' PaperSize is in hundredths of an inch: Letter in portrait (850 by 1100) gives w
                ' = 8.5 - 2 = 6.5 and h = 11 - 2 = 9 inches, and landscape swaps these to 9 and
                ' 6.5.
                w = .Width / 100 - Left - Right                 'Width of portrait page
                h = .Height / 100 - Top - Bottom                'Height of portrait page
            End With

        ElseIf PrintDoc.DefaultPageSettings.Landscape = True Then
            ' NOTE: In landscape mode, the width and height are inverted...
            With PrintDoc.DefaultPageSettings.PaperSize        'Do NOT invert left/right & top/bottom
                w = .Height / 100 - Left - Right                'Width on landscape page
                h = .Width / 100 - Top - Bottom                 'Height on landscape page
            End With
            ' Setting PrntTDOnly here means a landscape page always stops after the legend,
            ' without the information box.
            PrntTDOnly = True                                    'Force page dimensions
        End If

        'Write chart caption at the top of the page:
        Dim s As String = "Reflection Time-Distance Curve"
        Dim sSS As SizeF
        sSS = PrintedSize(e.Graphics, s, fBig)
        Dim xPos As Single = Left + (w - sSS.Width) / 2
        Dim yPos As Single = Top
        PrintString(e.Graphics, s, fBig, Brushes.Black, xPos, yPos)

        'First draw the strip-chart plot border:
        xPos = Left + (w - xAxisIn) / 2
        ' The plot border starts two caption heights below the top margin and is centred across
        ' the usable width w.
        yPos = Top + (sSS.Height * 2)
        e.Graphics.DrawRectangle(UsePen, xPos, yPos, xAxisIn, yAxisIn)

        Dim xAxis, yAxis As Single           'Lower left corner of time-distance plot
        xAxis = xPos
        yAxis = yPos + yAxisIn
        'Draw the distance scale and label it:
        Dim nMax As Integer = 10
        ' nMax = 10 matches nTicMarks in DrawDistanceAxis, which is what makes j * DistScale the
        ' right label for tic j.
        Dim UnitDist As Single = xAxisIn / nMax
        Dim xSpacing, ySpacing As Single
        Dim dtAxis As String
        Dim dtSS As SizeF
        ySpacing = yAxis
        For j = 0 To nMax
            xSpacing = xAxis + j * UnitDist
            e.Graphics.DrawLine(UsePen, xSpacing, ySpacing, xSpacing, ySpacing + tY)

            'Next, label the tic mark:
            dtAxis = Format((j * DistScale), "###0.0")
            dtSS = PrintedSize(e.Graphics, dtAxis, fTiny)                      'Measure string
            xPos = xSpacing - (dtSS.Width / 2)
            yPos = ySpacing + tY + dtSS.Height * 0.25!
            PrintString(e.Graphics, dtAxis, fTiny, New SolidBrush(Color.Black), xPos, yPos)
        Next j

        'Now label the x-axis (distance axis):
        dtSS = PrintedSize(e.Graphics, xTitle, fMed)                           'Measure string
        xPos = xAxis + (xAxisIn - dtSS.Width) / 2
        yPos = ySpacing + 1.25! * dtSS.Height
        PrintString(e.Graphics, xTitle, fMed, New SolidBrush(Color.Black), xPos, yPos)

        'Draw the timewise scale and label it (just as for the distance scale), with the
        'tics of the screen's time axis, which ends at MaxTime:
        Dim nTime As Integer = CInt(MaxTime / TimeScale)
        Dim UnitTime As Single = yAxisIn / nTime   'Inches per unit time
        Dim ztSS As SizeF
        Dim xt1, yt1 As Single
        For j = 0 To nTime
            dtAxis = Format((TimeScale * j), "###0.0")
            xSpacing = xAxis
            ySpacing = yAxis - j * UnitTime
            e.Graphics.DrawLine(UsePen, xSpacing, ySpacing, xSpacing - tY, ySpacing)

            'Next, label the tic mark:
            ztSS = PrintedSize(e.Graphics, dtAxis, fTiny)                      'Measure string
            xt1 = xSpacing - ztSS.Width - tY
            yt1 = ySpacing - ztSS.Height / 2
            PrintString(e.Graphics, dtAxis, fTiny, New SolidBrush(Color.Black), xt1, yt1)

            'Also draw and label the tic on the right side of the time line:
            e.Graphics.DrawLine(UsePen, xSpacing + xAxisIn, ySpacing, _
                                        (xSpacing + xAxisIn + tY), ySpacing)
            'Like before, label the tic to the right of the line:
            ztSS = PrintedSize(e.Graphics, dtAxis, fTiny)
            xt1 = xSpacing + xAxisIn + tY
            yt1 = ySpacing - ztSS.Height / 2
            PrintString(e.Graphics, dtAxis, fTiny, New SolidBrush(Color.Black), xt1, yt1)
        Next j

        'Draw rotated y axis label to the left of the time line:
        yTitle = "Time (ms)"

        Dim offSize As Single = ztSS.Width
        dtSS = PrintedSize(e.Graphics, yTitle, fMed)
        xSpacing = xAxis - 2.0! * tY - offSize - dtSS.Height
        ySpacing = yAxis - (yAxisIn - dtSS.Width) / 2
        e.Graphics.TranslateTransform(xSpacing, ySpacing)
        e.Graphics.RotateTransform(270)
        PrintString(e.Graphics, yTitle, fMed, New SolidBrush(Color.Black), 0, 0)

        'Then draw rotated y axis label to right of the time line axis:
        xSpacing = xAxis + xAxisIn + 2.0! * tY + offSize + dtSS.Height
        ySpacing = yAxis - (yAxisIn + dtSS.Width) / 2
        e.Graphics.ResetTransform()
        e.Graphics.TranslateTransform(xSpacing, ySpacing)
        e.Graphics.RotateTransform(90.0!)
        PrintString(e.Graphics, yTitle, fMed, New SolidBrush(Color.Black), 0, 0)
        e.Graphics.ResetTransform()

        'Plot the direct wave first (it should be solid line):
        xLower = xAxis
        yLower = yAxis                                 'msec (on y-axis) and inches (on x-axis)
        For j = 1 To MAXPHONES
            ' The curve stops at the first geophone whose time exceeds MaxTime; later geophones
            ' are not drawn even if their times are lower.
            If Project.RFL_Times(j, 1) > MaxTime Then Exit For      'Determines whether the time-distance info exceeds the max time
            xUpper = xAxis + xAxisIn * (Project.GeoSpacing(j) / MaxDist)
            yUpper = yAxis - yAxisIn * (Project.RFL_Times(j, 1) / MaxTime)
            e.Graphics.DrawLine(New Pen(Color.Red, 0.01), xLower, yLower, xUpper, yUpper)
            xLower = xUpper
            yLower = yUpper
        Next j

        'Next plot the dots on the direct wave dissimination curve:
        Const QuikDot As Single = 0.05!
        For j = 1 To MAXPHONES
            If Project.RFL_Times(j, 1) > MaxTime Then Exit For
            xUpper = xAxis + xAxisIn * (Project.GeoSpacing(j) / MaxDist)
            yUpper = yAxis - yAxisIn * (Project.RFL_Times(j, 1) / MaxTime)
            'Position the dots centered on the geophone timing arrival point:
            xCenter = xUpper - (QuikDot / 2)
            yCenter = yUpper - (QuikDot / 2)
            e.Graphics.FillRectangle(Brushes.Red, xCenter, yCenter, DotWidth, DotHeight)
        Next j

        'Finally, loop through successive LAYER arrivals to generate
        'and plot the geophone arrivals:
        For n = 2 To Project.Layers
            ' Colours use PltColors(n - 1), the same index as the screen plot; SmallDot (0.025
            ' inch) is the half-size of the line-drawn symbols.
            Dim dotBrush As SolidBrush = New SolidBrush(PltColors(n - 1))
            Dim dotPen As Pen = New Pen(PltColors(n - 1), 0.01)
            xLower = xAxis + xAxisIn * (Project.GeoSpacing(1) / MaxDist)
            yLower = yAxis - yAxisIn * (Project.RFL_Times(1, n) / MaxTime)

            'Then the rest of the offsets when necessary:
            For j = 2 To MAXPHONES
                If Project.RFL_Times(j, n) > MaxTime Then Exit For
                xUpper = xAxis + xAxisIn * (Project.GeoSpacing(j) / MaxDist)
                yUpper = yAxis - yAxisIn * (Project.RFL_Times(j, n) / MaxTime)

                'Connect the arrival wave with a solid line;
                e.Graphics.DrawLine(dotPen, xLower, yLower, xUpper, yUpper)
                xLower = xUpper
                yLower = yUpper
            Next j

            'Finally, plot the dots on the reflected wave dissimination curve:
            For j = 1 To MAXPHONES
                If Project.RFL_Times(j, n) > MaxTime Then Exit For
                xUpper = xAxis + xAxisIn * (Project.GeoSpacing(j) / MaxDist)
                yUpper = yAxis - yAxisIn * (Project.RFL_Times(j, n) / MaxTime)

                'Center the dot on the data point location
                xCenter = xUpper - (QuikDot / 2)
                yCenter = yUpper - (QuikDot / 2)

                'Use a different symbol for each interface:
                Select Case n

                    Case 2
                        'Square dot symbol:
                        e.Graphics.FillRectangle(dotBrush, xCenter, yCenter, DotWidth, DotHeight)

                    Case 3
                        'Circle dot symbol:
                        e.Graphics.DrawEllipse(dotPen, xCenter, yCenter, DotWidth, DotHeight)

                    Case 4
                        'Filled circle dot symbol:
                        e.Graphics.FillEllipse(dotBrush, xCenter, yCenter, DotWidth, DotHeight)

                    Case 5
                        'Plus symbol:
                        e.Graphics.DrawLine(dotPen, xUpper, yUpper - SmallDot, xUpper + SmallDot, yUpper)
                        e.Graphics.DrawLine(dotPen, xUpper + SmallDot, yUpper, xUpper, yUpper + SmallDot)
                        e.Graphics.DrawLine(dotPen, xUpper, yUpper + SmallDot, xUpper - SmallDot, yUpper)
                        e.Graphics.DrawLine(dotPen, xUpper - SmallDot, yUpper, xUpper, yUpper - SmallDot)

                    Case 6
                        'Triangle symbol:
                        e.Graphics.DrawLine(dotPen, xUpper, yUpper - SmallDot, xUpper - SmallDot, yUpper + SmallDot)
                        e.Graphics.DrawLine(dotPen, xUpper - SmallDot, yUpper + SmallDot, xUpper + SmallDot, yUpper + SmallDot)
                        e.Graphics.DrawLine(dotPen, xUpper + SmallDot, yUpper + SmallDot, xUpper, yUpper - SmallDot)

                    Case 7
                        'Diamond symbol:
                        e.Graphics.DrawLine(dotPen, xUpper, yUpper + SmallDot, xUpper, yUpper - SmallDot)
                        e.Graphics.DrawLine(dotPen, xUpper + SmallDot, yUpper + SmallDot, xUpper - SmallDot, yUpper - SmallDot)
                        e.Graphics.DrawLine(dotPen, xUpper - SmallDot, yUpper - SmallDot, xUpper + SmallDot, yUpper - SmallDot)
                        e.Graphics.DrawLine(dotPen, xUpper + SmallDot, yUpper - SmallDot, xUpper, yUpper + SmallDot)

                    Case 8
                        'Bar symbol:
                        e.Graphics.DrawLine(dotPen, xUpper - SmallDot, yUpper, xUpper + SmallDot, yUpper)
                        e.Graphics.DrawLine(dotPen, xUpper, yUpper + SmallDot, xUpper, yUpper - SmallDot)

                    Case 9
                        'Star symbol:
                        e.Graphics.DrawLine(dotPen, xUpper - SmallDot, yUpper - SmallDot, xUpper + SmallDot, yUpper + SmallDot)
                        e.Graphics.DrawLine(dotPen, xUpper - SmallDot, yUpper + SmallDot, xUpper + SmallDot, yUpper - SmallDot)

                    Case 10
                        'Combined plus and star symbol:
                        e.Graphics.DrawLine(dotPen, xUpper - SmallDot, yUpper, xUpper + SmallDot, yUpper)
                        e.Graphics.DrawLine(dotPen, xUpper, yUpper + SmallDot, xUpper, yUpper - SmallDot)
                        e.Graphics.DrawLine(dotPen, xUpper - SmallDot, yUpper - SmallDot, xUpper + SmallDot, yUpper + SmallDot)
                        e.Graphics.DrawLine(dotPen, xUpper - SmallDot, yUpper + SmallDot, xUpper + SmallDot, yUpper - SmallDot)

                End Select
            Next j
        Next n

        'Finally, draw the legend in a row below the plot:
        Dim fTitle As New Font("Arial", 10, FontStyle.Regular)
        Dim SymSpace As Single = 0.45                   'Spacing between legend symbols
        ' The legend row sits 0.75 inch below the bottom of the plot.
        yPos = yAxis + 0.75!
        ' The cases must run in order because xUpper accumulates: the direct wave is at xAxis,
        ' interface 1 is 0.7 inch to its right, and each later one another 0.45 inch, so interface
        ' 2 sits at xAxis + 1.15. Only n up to 10 has a case, so interfaces past 9 get no legend
        ' entry.
        For n = 1 To Project.Interfaces + 1             'Keep these literal numbers for size and color selection
            Dim MyBrush As SolidBrush, MyPen As Pen
            Select Case n

                Case 1
                    'Direct wave arrival is red:
                    xUpper = xAxis
                    xCenter = xUpper - (QuikDot / 2)
                    yCenter = yPos - (QuikDot / 2)
                    e.Graphics.FillRectangle(Brushes.Red, xCenter, yCenter, DotWidth, DotHeight)

                    'Next label it:
                    dtSS = PrintedSize(e.Graphics, "Direct", fTitle)           'Measure string
                    xt1 = xUpper + 0.1!
                    yt1 = yPos - dtSS.Height / 2
                    PrintString(e.Graphics, "Direct", fTitle, New SolidBrush(Color.Red), xt1, yt1)

                Case 2
                    'Square dot symbol:
                    MyBrush = New SolidBrush(PltColors(n - 1))
                    MyPen = New Pen(PltColors(n - 1), 0.01)

                    'Start with xUpper shifted to 0.7 inches away from the direct wave symbol:
                    xUpper += 0.7!

                    xCenter = xUpper - (QuikDot / 2)
                    yCenter = yPos - (QuikDot / 2)
                    e.Graphics.FillRectangle(MyBrush, xCenter, yCenter, DotWidth, DotHeight)

                    'Next label it:
                    dtSS = PrintedSize(e.Graphics, "1", fTitle)                'Measure string
                    xt1 = xUpper + 0.1!
                    yt1 = yPos - dtSS.Height / 2
                    PrintString(e.Graphics, "1", fTitle, MyBrush, xt1, yt1)

                Case 3
                    'Circle dot symbol:
                    MyBrush = New SolidBrush(PltColors(n - 1))
                    MyPen = New Pen(PltColors(n - 1), 0.01)
                    xUpper += SymSpace
                    xCenter = xUpper - (QuikDot / 2)
                    yCenter = yPos - (QuikDot / 2)
                    e.Graphics.DrawEllipse(MyPen, xCenter, yCenter, DotWidth, DotHeight)

                    'Next label it:
                    dtSS = PrintedSize(e.Graphics, "2", fTitle)                'Measure string
                    xt1 = xUpper + 0.1
                    yt1 = yPos - dtSS.Height / 2
                    PrintString(e.Graphics, "2", fTitle, MyBrush, xt1, yt1)

                Case 4
                    'Filled circle dot symbol:
                    MyBrush = New SolidBrush(PltColors(n - 1))
                    MyPen = New Pen(PltColors(n - 1), 0.01)
                    xUpper += SymSpace
                    xCenter = xUpper - (QuikDot / 2)
                    yCenter = yPos - (QuikDot / 2)
                    e.Graphics.FillEllipse(MyBrush, xCenter, yCenter, DotWidth, DotHeight)

                    'Next label it:
                    dtSS = PrintedSize(e.Graphics, "3", fTitle)                'Measure string
                    xt1 = xUpper + 0.1!
                    yt1 = yPos - dtSS.Height / 2
                    PrintString(e.Graphics, "3", fTitle, MyBrush, xt1, yt1)

                Case 5
                    'Plus symbol:
                    MyBrush = New SolidBrush(PltColors(n - 1))
                    MyPen = New Pen(PltColors(n - 1), 0.01)
                    xUpper += SymSpace

                    e.Graphics.DrawLine(MyPen, xUpper, yPos - SmallDot, xUpper + SmallDot, yPos)
                    e.Graphics.DrawLine(MyPen, xUpper + SmallDot, yPos, xUpper, yPos + SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper, yPos + SmallDot, xUpper - SmallDot, yPos)
                    e.Graphics.DrawLine(MyPen, xUpper - SmallDot, yPos, xUpper, yPos - SmallDot)

                    'Next label it:
                    dtSS = PrintedSize(e.Graphics, "4", fTitle)                'Measure string
                    xt1 = xUpper + 0.1!
                    yt1 = yPos - dtSS.Height / 2
                    PrintString(e.Graphics, "4", fTitle, MyBrush, xt1, yt1)

                Case 6
                    'Triangle symbol:
                    MyBrush = New SolidBrush(PltColors(n - 1))
                    MyPen = New Pen(PltColors(n - 1), 0.01)
                    xUpper += SymSpace
                    e.Graphics.DrawLine(MyPen, xUpper, yPos - SmallDot, xUpper - SmallDot, yPos + SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper - SmallDot, yPos + SmallDot, xUpper + SmallDot, yPos + SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper + SmallDot, yPos + SmallDot, xUpper, yPos - SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper + SmallDot, yPos, xUpper, yPos - SmallDot)

                    'Next label it:
                    dtSS = PrintedSize(e.Graphics, "5", fTitle)                'Measure string
                    xt1 = xUpper + 0.1!
                    yt1 = yPos - dtSS.Height / 2
                    PrintString(e.Graphics, "5", fTitle, MyBrush, xt1, yt1)

                Case 7
                    'Diamond symbol:
                    MyBrush = New SolidBrush(PltColors(n - 1))
                    MyPen = New Pen(PltColors(n - 1), 0.01)
                    xUpper += SymSpace
                    e.Graphics.DrawLine(MyPen, xUpper, yPos + SmallDot, xUpper, yPos - SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper + SmallDot, yPos + SmallDot, xUpper - SmallDot, yPos - SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper - SmallDot, yPos - SmallDot, xUpper + SmallDot, yPos - SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper + SmallDot, yPos - SmallDot, xUpper, yPos + SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper + SmallDot, yPos, xUpper, yPos - SmallDot)

                    'Next label it:
                    dtSS = PrintedSize(e.Graphics, "6", fTitle)                'Measure string
                    xt1 = xUpper + 0.1!
                    yt1 = yPos - dtSS.Height / 2
                    PrintString(e.Graphics, "6", fTitle, MyBrush, xt1, yt1)

                Case 8
                    'Bar symbol:
                    MyBrush = New SolidBrush(PltColors(n - 1))
                    MyPen = New Pen(PltColors(n - 1), 0.01)
                    xUpper += SymSpace
                    e.Graphics.DrawLine(MyPen, xUpper - SmallDot, yPos, xUpper + SmallDot, yPos)
                    e.Graphics.DrawLine(MyPen, xUpper, yPos + SmallDot, xUpper, yPos - SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper + SmallDot, yPos, xUpper, yPos - SmallDot)

                    'Next label it:
                    dtSS = PrintedSize(e.Graphics, "7", fTitle)                'Measure string
                    xt1 = xUpper + 0.1!
                    yt1 = yPos - dtSS.Height / 2
                    PrintString(e.Graphics, "7", fTitle, MyBrush, xt1, yt1)

                Case 9
                    'Star symbol:
                    MyBrush = New SolidBrush(PltColors(n - 1))
                    MyPen = New Pen(PltColors(n - 1), 0.01)
                    xUpper += SymSpace
                    e.Graphics.DrawLine(MyPen, xUpper - SmallDot, yPos - SmallDot, xUpper + SmallDot, yPos + SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper - SmallDot, yPos + SmallDot, xUpper + SmallDot, yPos - SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper + SmallDot, yPos, xUpper, yPos - SmallDot)

                    'Next label it:
                    dtSS = PrintedSize(e.Graphics, "8", fTitle)                'Measure string
                    xt1 = xUpper + 0.1!
                    yt1 = yPos - dtSS.Height / 2
                    PrintString(e.Graphics, "8", fTitle, MyBrush, xt1, yt1)

                Case 10
                    'Combined plus and star symbol:
                    MyBrush = New SolidBrush(PltColors(n - 1))
                    MyPen = New Pen(PltColors(n - 1), 0.01)
                    xUpper += SymSpace
                    e.Graphics.DrawLine(MyPen, xUpper - SmallDot, yPos, xUpper + SmallDot, yPos)
                    e.Graphics.DrawLine(MyPen, xUpper, yPos + SmallDot, xUpper, yPos - SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper - SmallDot, yPos - SmallDot, xUpper + SmallDot, yPos + SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper - SmallDot, yPos + SmallDot, xUpper + SmallDot, yPos - SmallDot)
                    e.Graphics.DrawLine(MyPen, xUpper + SmallDot, yPos, xUpper, yPos - SmallDot)

                    'Next label it:
                    dtSS = PrintedSize(e.Graphics, "9", fTitle)                'Measure string
                    xt1 = xUpper + 0.1!
                    yt1 = yPos - dtSS.Height / 2
                    PrintString(e.Graphics, "9", fTitle, MyBrush, xt1, yt1)

            End Select
        Next n

        'Release GDI resources when done:
        UsePen.Dispose()
        fMed.Dispose()
        fBig.Dispose()
        fTiny.Dispose()
        fTitle.Dispose()

        'Don't add information if only print time-distance plot:
        If PrntTDOnly = True Then
            Exit Sub
        End If

        'Otherwise, add project information, delimited by a box:
        yAxis += 1.25!           'Move box down to provide cushion
        Add_Information_Box(e, Left, w, yAxis)

    End Sub

    Private Function GetGraphicsObject() As Graphics

        ' The bitmap takes the full control size, border included, which is a little larger than
        ' the client area the curves use. The caller owns the returned Graphics and must dispose
        ' it. The previous bitmap is released.
        Dim myBMP As New Bitmap(picTD.Width, picTD.Height)
        Dim OldBMP As Image = picTD.Image
        picTD.Image = myBMP
        If OldBMP IsNot Nothing Then OldBMP.Dispose()
        Dim g As Graphics = Graphics.FromImage(myBMP)

        Return g

    End Function

#End Region


End Class
