Imports System.Drawing.Printing
Imports System.ComponentModel
Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' These are class-level counters. The loops in WriteFile and ReadFile, and the j loops in
    ''' SaveReport, share them.
    ''' </summary>
    Dim i, j As Integer       'used as counters

    ''' <summary>
    ''' The labels are centred on both Activated and Resize so they stay in the middle after any
    ''' change of size. Width includes the form border.
    ''' </summary>
    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        'Centers labels when form is activated and resized
        Label1.Left = (Me.Width - Label1.Width) / 2
        Label2.Left = (Me.Width - Label2.Width) / 2
        Label3.Left = (Me.Width - Label3.Width) / 2
        Label4.Left = (Me.Width - Label4.Width) / 2
        Label5.Left = (Me.Width - Label5.Width) / 2
        Label6.Left = (Me.Width - Label6.Width) / 2
        Label7.Left = (Me.Width - Label7.Width) / 2

    End Sub
    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        'Centers labels when form is activated and resized
        Label1.Left = (Me.Width - Label1.Width) / 2
        Label2.Left = (Me.Width - Label2.Width) / 2
        Label3.Left = (Me.Width - Label3.Width) / 2
        Label4.Left = (Me.Width - Label4.Width) / 2
        Label5.Left = (Me.Width - Label5.Width) / 2
        Label6.Left = (Me.Width - Label6.Width) / 2
        Label7.Left = (Me.Width - Label7.Width) / 2

    End Sub
    ''' <summary>
    ''' One handler serves every menu item and picks the action by comparing sender with each item.
    ''' </summary>
    Private Sub MenuItems(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles mnuFileNew.Click, mnuFileOpen.Click, mnuFileSave.Click, mnuFileSaveAs.Click, mnuFilePrint.Click, mnuExit.Click, mnuAboutVersion.Click, mnuViewEdit.Click, mnuShowTimesRefraction.Click, mnuShowTimesReflection.Click, mnuPlotSeismogram.Click, mnuPlotTraceForm.Click, mnuPlotRefractionCurve.Click, mnuPlotReflectionCurve.Click, mnuAboutBackground.Click

        Dim Result As DialogResult              'dialog box result


        If sender Is mnuFileNew Then        'creates new data set

            StatusBar.Text = "Data entry form for new model data"
            NewDataSet()                    'calls subprocedure NewDataSet
            StatusBar.Text = "Select a menu item"


        ElseIf sender Is mnuFileOpen Then       'opens a file

            StatusBar.Text = "Open an external data file"
            OpenExternalFile()              'calls subprocedure OpenExternalFile
            StatusBar.Text = "Select a menu item"


        ElseIf sender Is mnuFileSave Then       'saves data to an existing file

            StatusBar.Text = "Saves data to an existing data file"
            ' This writes to the current Project.FileName, set by an earlier open or Save As.
            WriteFile()                     'calls subprocedure WriteFile
            StatusBar.Text = "Select a menu item"


        ElseIf sender Is mnuFileSaveAs Then     'saves data to a new file

            StatusBar.Text = "Create a data file and save current data set"
            Try

                With Me.SaveFileDialog                  'creates a file dialog
                    .Filter = "SynSeis Files (*.syn)|*.syn|All Files (*.*)|*.*"
                    .FilterIndex = 1
                End With

                Result = Me.SaveFileDialog.ShowDialog()     'opens a save file dialog

                If Result = System.Windows.Forms.DialogResult.OK Then   'user clicks OK button
                    ' WriteFile writes to Project.FileName, so the chosen name must be stored
                    ' first.
                    Project.FileName = SaveFileDialog.FileName      'filename is from the dialog box
                    WriteFile()                                     'calls subprocedure WriteFile

                ElseIf Result = System.Windows.Forms.DialogResult.Cancel Then

                    StatusBar.Text = "Select a menu item"
                    Exit Sub

                End If

                StatusBar.Text = "Select a menu item"

            Catch ex As Exception                   'writes error message on error

                MessageBox.Show("Save file operation failed!" & vbCrLf & ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                StatusBar.Text = "Select a menu item"

            End Try


        ElseIf sender Is mnuViewEdit Then       'view and edit data set

            StatusBar.Text = "View and edit current data set"
            ' PrevData = True lets frmInput work on the current data set rather than a blank one.
            PrevData = True
            Dim dlg As New frmInput
            dlg.ShowDialog()
            StatusBar.Text = "Select a menu item"


        ElseIf sender Is mnuFilePrint Then          'prints report

            StatusBar.Text = "Print a report of results"

            PrintDialog.AllowPrintToFile = False
            PrintDialog.AllowSelection = False
            PrintDialog.AllowSomePages = False
            ' New PrinterSettings each time, so the dialog opens on the default printer rather
            ' than the last choice.
            PrintDialog.PrinterSettings = New Printing.PrinterSettings
            Result = PrintDialog.ShowDialog

            Try

                If Result = Windows.Forms.DialogResult.OK Then      'user clicks OK button

                    ' TextToPrint must be filled from the report file before Print, because
                    ' PrintPage reads only TextToPrint.
                    CreateTextToPrint()                         'call to create text to print
                    ' A report that could not be read has been reported, and nothing is printed.
                    If TextToPrint = "" Then Exit Sub
                    ' Without this the document would print on the default printer, not the one
                    ' picked in the dialog.
                    PrintDoc.PrinterSettings = PrintDialog.PrinterSettings  'prints on the selected printer
                    PrintDoc.Print()                            'prints current data set

                ElseIf Result = Windows.Forms.DialogResult.Cancel Then

                    StatusBar.Text = "Select a menu item"
                    Exit Sub

                End If

                StatusBar.Text = "Select a menu item"

            Catch ex As Exception                       'prints error message

                MessageBox.Show("Print operation failed!" & vbCrLf & ex.Message, "Printing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                StatusBar.Text = "Select a menu item"

            End Try


        ElseIf sender Is mnuExit Then           'end program

            StatusBar.Text = "Exit the application"

            ' frmMain_Closing asks whether to quit and ends the program on Yes.
            Me.Close()


        ElseIf sender Is mnuShowTimesRefraction Then

            StatusBar.Text = "Listing of refraction travel times"

            Dim Dlg As New frmRefractTimes          'calls form frmRefractTimes which list refraction times
            Dlg.ShowDialog()
            StatusBar.Text = "Select a menu item"


        ElseIf sender Is mnuShowTimesReflection Then

            StatusBar.Text = "Listing of reflection travel times"

            Dim Dlg As New frmReflectTimes                  'calls form that list reflection times
            Dlg.ShowDialog()
            StatusBar.Text = "Select a menu item"


        ElseIf sender Is mnuPlotSeismogram Then

            StatusBar.Text = "Plot synthetic seismogram"

            Dim Dlg As New frmPltSeis                       'calls form that plots snythetic seismogram
            Dlg.ShowDialog()
            StatusBar.Text = "Select a menu item"


        ElseIf sender Is mnuPlotTraceForm Then

            StatusBar.Text = "Change waveform characteristics"

            Dim Dlg As New frmWaveForm                      ' calls form that changes waveform characteristics
            Dlg.ShowDialog()
            StatusBar.Text = "Select a menu item"


        ElseIf sender Is mnuPlotRefractionCurve Then

            StatusBar.Text = "Plot of refraction time-distance curve"

            Dim Dlg As New frmRefractTD                     'call from that plots refraction time-distance
            Dlg.ShowDialog()
            StatusBar.Text = "Select a menu item"


        ElseIf sender Is mnuPlotReflectionCurve Then

            StatusBar.Text = "Plot of reflection time-distance curve"

            Dim Dlg As New frmReflectTD                     'call for that plots reflection time-distance
            Dlg.ShowDialog()
            StatusBar.Text = "Select a menu item"


        ElseIf sender Is mnuAboutBackground Then

            StatusBar.Text = "About window"

            Dim Dlg As New frmAbout                         'calls form that shows background info
            Dlg.Show(Me)
            StatusBar.Text = "Select a menu item"


        ElseIf sender Is mnuAboutVersion Then

            StatusBar.Text = "Verson window"

            Dim Dlg As New frmVersion                       ' calls form that shows versions info
            Dlg.Show(Me)
            StatusBar.Text = "Select a menu item"


        End If

    End Sub
    Private Sub WriteFile()

        Dim FileID As Integer

        Try
            ' FreeFile returns a file number not in use, so this file cannot clash with another
            ' open one.
            FileID = FreeFile()     'Gets the first available file handle

            'The next statement opens the file
            FileOpen(FileID, Project.FileName, OpenMode.Output)

            ' The file layout is: title; units, spacing type and interface count; velocity and
            ' thickness per layer, with velocity alone for the last layer; shot offset; then the
            ' constant interval or 23 variable intervals. ReadFile reads this same order, so the
            ' two must change together.
            WriteLine(FileID, Project.Title)                            'Writes data to a file
            WriteLine(FileID, Project.Units, Project.SpacType, Project.Interfaces)
            For i = 1 To Project.Layers
                If i = Project.Layers Then
                    WriteLine(FileID, Project.Vel(i))
                Else
                    WriteLine(FileID, Project.Vel(i), Project.Thick(i))
                End If
            Next
            WriteLine(FileID, Project.ShotOffset)
            If Project.SpacType = "C" Then
                WriteLine(FileID, Project.ConstGeoSpac)
            ElseIf Project.SpacType = "V" Then
                ' 23 intervals lie between the 24 geophones.
                For i = 1 To 23
                    WriteLine(FileID, Project.VarSpac(i))
                Next
            End If

            Project.FileSaved = True
            FileClose(FileID)
        Catch ex As Exception
            FileClose(FileID)                                           'close file if error
            MessageBox.Show("Write to file operation failed!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' ChkErr is the shared error flag. The runs that test it clear it when they start.
            ChkErr = 1

        End Try

    End Sub
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage

        Dim MyFont As New Font("Courier New", 10, FontStyle.Regular)
        Dim PrintHeight, PrintWidth As Integer
        Dim MarginLeft, MarginTop As Integer
        Dim NumChars As Integer
        Dim NumLines As Integer
        ' Static keeps the running character count between PrintPage calls, because each call
        ' prints only one page. It is reset to 0 after the last page so the next print job starts
        ' again from the first character.
        Static NumCharsPrinted As Integer

        With PrintDoc.DefaultPageSettings
            PrintHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            PrintWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
        End With

        MarginLeft = PrintDoc.DefaultPageSettings.Margins.Left
        MarginTop = PrintDoc.DefaultPageSettings.Margins.Top

        ' The paper size is given as portrait, so height and width are swapped for landscape.
        If PrintDoc.DefaultPageSettings.Landscape Then
            Dim Temp As Integer
            Temp = PrintHeight
            PrintHeight = PrintWidth
            PrintWidth = Temp
        End If

        NumLines = CInt(PrintHeight / MyFont.Height)
        ' The page is laid out in points, as Mono's libgdiplus lays out text on a printed page
        ' whatever the page unit, and at PrintTextScale; the settings are in hundredths of an inch.
        Dim Scale As Single = PrintTextScale()
        Dim PerUnit As Single = 0.72! / Scale
        e.Graphics.PageUnit = GraphicsUnit.Point
        e.Graphics.Transform = New Drawing2D.Matrix(Scale, 0, 0, Scale, 0, 0)
        Dim PrintRectangle As New RectangleF(MarginLeft * PerUnit, MarginTop * PerUnit, PrintWidth * PerUnit, PrintHeight * PerUnit)

        Dim PrintFormat As New StringFormat(StringFormatFlags.LineLimit)

        ' With LineLimit, MeasureString puts into NumChars the number of characters that fit in
        ' whole lines on this page, and into NumLines the lines filled. Mid is 1-based, so
        ' NumCharsPrinted + 1 is the first character not yet printed.
        e.Graphics.MeasureString(Mid(TextToPrint, NumCharsPrinted + 1), MyFont, New SizeF(PrintWidth * PerUnit, PrintHeight * PerUnit), PrintFormat, NumChars, NumLines)
        e.Graphics.DrawString(Mid(TextToPrint, NumCharsPrinted + 1), MyFont, Brushes.Black, PrintRectangle, PrintFormat)

        ' For example, with 3000 characters and 1200 fitting per page, the running count goes
        ' 1200, 2400, 3000, which gives three pages.
        NumCharsPrinted = NumCharsPrinted + NumChars

        ' Printing continues while characters remain, and PrintPage runs again for the next page.
        If NumCharsPrinted < TextToPrint.Length Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            NumCharsPrinted = 0
        End If

    End Sub
    Public Sub ReadFile(ByVal CurrentFile As String)

        Dim FileID As Integer               'file variable
        Dim nTitle As String            'temporary title
        Dim nInterfaces As Integer      'temporary number of interfaces
        Dim nLayers As Integer          'temporary number of layers
        Dim nRefract As Boolean         'temporary refractions value
        Dim nSpacing As String          'temporary spacing variable
        Dim nConstSpac As Single        'temporary constant spacing varibale
        Dim nOffDist As Single          'temporary offset distance variable
        Dim nVel() As Single            'temporary velocity variable
        Dim nThick() As Single          'temporary thickness variable
        Dim nVarSpac() As Single        'temporary variable geophone intervals
        Dim Result As String            'error message


        Try

            ' A flag left set by an earlier operation must not stop this read.
            ChkErr = 0
            nRefract = False
            FileID = FreeFile()             'gets the first available file handle

            'opens the file
            FileOpen(FileID, CurrentFile, OpenMode.Input)

            Input(FileID, nTitle)               'input from file
            Input(FileID, nUnits)
            Input(FileID, nSpacing)
            Input(FileID, nInterfaces)
            ' The last layer lies below the deepest interface and has no thickness, so 3
            ' interfaces give 4 layers.
            nLayers = nInterfaces + 1

            If nTitle = "" Then                 'if no title, system assigns untitled
                nTitle = "Untitled"
            End If

            nUnits = UCase(nUnits)                          'converts to upper case
            nSpacing = nSpacing.ToUpper                     'converts to upper case

            ' Arrays are used from index 1; index 0 and the extra top slot are left unused.
            ReDim nVel(nLayers + 1), nThick(nInterfaces + 1)      'resizes variables


            ' This reads the same order WriteFile writes: velocity and thickness for each layer,
            ' then velocity alone for the last layer.
            For i = 1 To nLayers                    'inputs velocity and thickness
                If i = nLayers Then
                    Input(FileID, nVel(i))
                Else
                    Input(FileID, nVel(i))
                    Input(FileID, nThick(i))
                End If
            Next

            Input(FileID, nOffDist)                 'input shot offset

            If nSpacing = "C" Then
                Input(FileID, nConstSpac)           'input constant geophone interval
            End If

            If nSpacing = "V" Then
                ReDim nVarSpac(MAXPHONES)
                For i = 1 To 23
                    Input(FileID, nVarSpac(i))      'inputs variable geophone intervals
                Next
            End If

            FileClose(FileID)                       'close file


            ' All checks run after the file is closed, and none changes a Project field. A bad
            ' file therefore leaves the current model in place, and ChkErr = 1 tells
            ' OpenExternalFile to stop.
            If (nUnits <> "E") And (nUnits <> "M") Then
                Result = "MEASUREMENT UNITS have not been defined!"
                ChkErr = 1
                MessageBox.Show(Result, "Error Reading File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If (nSpacing <> "C") And (nSpacing <> "V") Then
                Result = "GEOPHONE INTERVALS have not been defined!"
                ChkErr = 1
                MessageBox.Show(Result, "Error Reading File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Only 1 to 9 interfaces are accepted, so 2 to 10 layers.
            If (nInterfaces < 1) Or (nInterfaces > MAXINTERFACES) Then
                Result = "Number of INTERFACES exceeds maximum allowed!"
                ChkErr = 1
                MessageBox.Show(Result, "Error Reading File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            For i = 1 To nLayers                        'checks for velocity/thickness error
                If i = nLayers Then
                    If nVel(i) <= 0 Then
                        Result = "A VELOCITY for the last layer has not been assigned a value!"
                        ChkErr = 1
                        MessageBox.Show(Result, "Error Reading File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Else
                    If nVel(i) <= 0 Then
                        Result = "A VELOCITY for layer " & i.ToString & " has not been assigned a value!"
                        ChkErr = 1
                        MessageBox.Show(Result, "Error Reading File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    ElseIf nThick(i) <= 0 Then
                        Result = "A THICKNESS for layer " & i.ToString & " has not been assigned a value!"
                        ChkErr = 1
                        MessageBox.Show(Result, "Error Reading File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                End If
            Next

            ' At the first layer faster than the one below, the user may go on without refraction.
            ' nRefract then becomes Project.NoRefract, and Exit For means the warning appears only
            ' once.
            For i = 1 To nInterfaces                    'Checks for velocity inversion
                If nVel(i) > nVel(i + 1) Then
                    If MessageBox.Show("VELOCITY INVERSION; an overlying velocity is greater than an underlying velocity!  REFRACTION analysis can not be performed; however, reflection seismograms may be produced.  Do you wish to continue with the computations?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                        ChkErr = 1
                        Exit Sub
                    Else
                        nRefract = True
                        Exit For
                    End If
                End If
            Next

            If nOffDist <= 0 Then
                Result = "SHOT OFFSET has not been assigned a value!"
                ChkErr = 1
                MessageBox.Show(Result, "Error Reading File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            If nSpacing = "C" Then
                If nConstSpac <= 0 Then
                    Result = "CONSTANT geophone INTERVAL has not been assigned a value!"
                    ChkErr = 1
                    MessageBox.Show(Result, "Error Reading File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            If nSpacing = "V" Then
                For i = 1 To 23
                    If nVarSpac(i) <= 0 Then
                        Result = "VARIABLE INTERVAL for geophone # " & i.ToString & " has not been assigned a value!"
                        ChkErr = 1
                        MessageBox.Show(Result, "Error Reading File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Next
            End If

            'assigns temporary variables to 'project' data variables
            Project.FileName = CurrentFile
            Project.FileSaved = True
            Project.Title = nTitle
            Project.Interfaces = nInterfaces
            Project.Layers = nLayers
            Project.Units = nUnits
            Project.ShotOffset = nOffDist
            Project.NoRefract = nRefract
            Project.SpacType = nSpacing
            Project.ConstGeoSpac = nConstSpac

            If nUnits = "E" Then
                Dlbl = " ft"
                Vlbl = " ft/s"
            Else
                Dlbl = " m"
                Vlbl = " m/s"
            End If

            ' Project arrays are resized only after validation, which replaces any earlier model's
            ' values.
            ReDim Project.Vel(nLayers + 1), Project.Thick(nInterfaces + 1), Project.Depth(nInterfaces + 1), Project.GeoSpacing(25)

            For i = 1 To nLayers            'move data from temporary to project variables
                If i = nLayers Then
                    Project.Vel(i) = nVel(i)
                Else
                    Project.Vel(i) = nVel(i)
                    Project.Thick(i) = nThick(i)
                End If
            Next

            ' Depth is the running sum of thicknesses. Thicknesses 10 and 20 give depths 10 and
            ' 30.
            Project.Depth(1) = nThick(1)                            'computes depth to be output
            For i = 2 To nInterfaces
                Project.Depth(i) = Project.Depth(i - 1) + nThick(i)
            Next

            ' GeoSpacing is used from index 1 to 24, one entry per geophone.
            ReDim Project.GeoSpacing(MAXPHONES)                     'resizes variable

            If nSpacing = "C" Then
                For i = 1 To MAXPHONES                              'computes geophone intervals
                    ' Geophone i lies at offset + (i - 1) * interval. Offset 10 and interval 5
                    ' give 10, 15, ... up to 125 for geophone 24.
                    Project.GeoSpacing(i) = nOffDist + ((i - 1) * nConstSpac)
                Next
            ElseIf nSpacing = "V" Then
                ReDim Project.VarSpac(MAXPHONES)
                ' Variable spacing starts at the shot offset and adds the 23 intervals in turn.
                ' Offset 10 with intervals 5 and 6 gives 10, 15, 21, and so on.
                Project.GeoSpacing(1) = nOffDist
                For i = 1 To 23
                    Project.GeoSpacing(i + 1) = Project.GeoSpacing(i) + nVarSpac(i)
                    Project.VarSpac(i) = nVarSpac(i)
                Next
            End If

            ' Refraction arrays are sized and computed only when no velocity inversion was
            ' accepted. Reflection times below are always computed.
            If Not Project.NoRefract Then
                'Redim variables
                ReDim Project.FirstArrivals(MAXPHONES), Project.RFR_Times(MAXPHONES, nLayers), Project.GeoLayNum(MAXPHONES), Project.CritDist(nLayers)

                'Compute_Refraction_Times sub
                'PASSED=Vel,Thick,Layers,GeoSpacing
                'Returns: RFR_Times,FirstArrivals,GeoLayNum,CritDist

                Compute_Refraction_Times(Project.Vel, Project.Thick, Project.Layers, Project.GeoSpacing, _
                Project.RFR_Times, Project.FirstArrivals, Project.GeoLayNum, Project.CritDist)

                ' A compute error stops here, so the success message is not shown.
                If ChkErr Then Exit Sub

            End If

            'Redim variables
            ReDim Project.RFL_Times(MAXPHONES, nLayers)

            'Compute_Reflection_Times Sub
            'PASSED=Vel,Thick,Layers,GeoSpacing
            'Returns: RFL_Times

            Compute_Reflection_Times(Project.Vel, Project.Thick, Project.Layers, Project.GeoSpacing, Project.RFL_Times)

            If ChkErr Then Exit Sub


            ' This is reached only when the file passed every check and both computations set no
            ' error.
            MessageBox.Show("File contents read successfully.  Continue with analysis.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception                   'error message prints

            FileClose(FileID)                   'closes file on err
            ChkErr = 1
            MessageBox.Show("Read file operation failed!" & vbCrLf & ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    Private Sub SaveReport(ByVal FileName As String)

        Dim i As Integer                'layer counter
        Dim sValue As String            'string value
        Dim sVel As String              'string velocity
        Dim sThick As String            'string thickness
        Dim sGeoSpacInc As String       'string geophone spacing increment
        Dim sGeoSpacRft As String       'string geophone spacing refraction time
        Dim sGeoSpacRfl As String       'string geophone spacing reflection time
        Dim sGeo As String
        Dim sGeoInc As String
        Dim sGeoSpac As String
        Dim sTime As String
        Dim ColLoc As Integer           'column location
        Dim aFact As Integer            'column adjustment factor


        Try

            ' File number 1 is fixed here rather than taken from FreeFile.
            FileOpen(1, FileName, OpenMode.Output)

            PrintLine(1)
            PrintLine(1, SPC(25), "Synthetic Field Seismogram Report")
            PrintLine(1)

            'the code with Output 1 print to the report according to UNITS
            If Project.Units = "E" Then
                PrintLine(1, SPC(10), "Layer        Velocity (ft/s)       Thickness (ft)")
            Else
                PrintLine(1, SPC(10), "Layer        Velocity (m/s)       Thickness (m)")
            End If

            'For each LAYER do the velocities and thicknesses must be printed out
            For i = 1 To Project.Layers
                ' sValue holds the layer number here; it is reused below for the shot offset and
                ' interval.
                sValue = Format(i, "##")
                sVel = Format(Project.Vel(i), "####0.0")
                If i <> Project.Layers Then
                    sThick = Format(Project.Thick(i), "##0.0")
                    PrintLine(1, SPC(12), sValue.PadLeft(2), TAB(26), sVel.PadLeft(7), TAB(49), sThick.PadLeft(5))
                ElseIf i = Project.Layers Then
                    ' The last layer has no thickness, so dashes are printed in its place.
                    sThick = "-----"
                    PrintLine(1, SPC(12), sValue.PadLeft(2), TAB(26), sVel.PadLeft(7), TAB(49), sThick)
                End If
            Next

            PrintLine(1)
            sValue = Format(Project.ShotOffset, "##0.0")
            ' Dlbl was set to feet or metres when the units were read.
            PrintLine(1, "Shot Offset: ", sValue & Dlbl)

            'If the constant interval is used it must be printed out
            If Project.SpacType = "C" Then
                sValue = Format(Project.ConstGeoSpac, "##0.0")
                PrintLine(1, "Geophone Interval: ", sValue & Dlbl)
            Else
                PrintLine(1, "Geophone Interval: Variable")
            End If

            PrintLine(1)
            PrintLine(1)


            ' The refraction section is left out when a velocity inversion was accepted. The
            ' reflection section below is always written.
            If Project.NoRefract = False Then

                PrintLine(1, SPC(20), "Refraction Arrival Times")

                For i = 1 To Project.Layers         'refraction times output
                    If i = 1 Then
                        PrintLine(1, "Direct Ray Arrivals")
                    End If
                    If i > 1 Then
                        PrintLine(1, "Refractor: ", (i - 1).ToString)
                    End If

                    If Project.Units = "E" Then
                        PrintLine(1, SPC(5), "Geo. #   Dist. (ft)   Time (ms)      Geo. #   Dist. (ft)   Time (ms)")

                        'This outputs the table the geophone numbers and distances to the report in FEET
                    Else
                        PrintLine(1, SPC(5), "Geo. #   Dist. (m)    Time (ms)      Geo. #   Dist. (m)    Time (ms)")
                        'This outputs the table the geophone numbers and distances to the report in METERS
                    End If

                    'Refractions are printed out in 2 columns
                    'This writes the second column when there are less than 24 geophones
                    'and the first column when there are more than 23 geophones
                    ColLoc = 12
                    aFact = 0
                    If aFact <> 0 Then                              'used for 1.5-D seismogram
                        ColLoc = 13
                    End If

                    'This is the do loop for the refraction output
                    For j = 1 To ColLoc
                        sGeo = Format(j, "##")
                        sGeoSpac = Format(Project.GeoSpacing(j), "###0.0")
                        sTime = Format(Project.RFR_Times(j, i), "###0.0")
                        sGeoInc = Format(j + 12, "##")
                        sGeoSpacInc = Format(Project.GeoSpacing(j + 12), "###0.0")
                        sGeoSpacRft = Format(Project.RFR_Times(j + 12, i), "###0.0")


                        ' TAB moves to fixed columns and PadLeft right-aligns each number, so
                        ' values line up under the header text.
                        PrintLine(1, SPC(7), sGeo.PadLeft(2), TAB(16), sGeoSpac.PadLeft(6), _
                                  TAB(29), sTime.PadLeft(6), TAB(45), sGeoInc.PadLeft(2), _
                                  TAB(53), sGeoSpacInc.PadLeft(6), TAB(66), sGeoSpacRft.PadLeft(6))


                        'end of first column using ColLoc = 12
                    Next j


                    ' Two blank lines separate one layer's table from the next, and one follows
                    ' the last table.
                    If i = Project.Layers Then
                        PrintLine(1)
                    Else
                        PrintLine(1)
                        PrintLine(1)
                    End If
                'end of i loop
                Next i

            End If

            PrintLine(1, "  -----------------------------------------------------------------------  ")
            PrintLine(1)

            PrintLine(1, SPC(20), "Reflection Arrival Time")


            For i = 1 To Project.Layers             'reflection times output

                If i = 1 Then
                    PrintLine(1, "Direct Ray Arrivals")
                End If
                If i > 1 Then
                    PrintLine(1, "Reflector: ", (i - 1).ToString)
                End If

                If Project.Units = "E" Then
                    PrintLine(1, SPC(5), "Geo. #   Dist. (ft)   Time (ms)      Geo. #   Dist. (ft)   Time (ms)")

                    'This outputs the table the geophone numbers and distances to the report in FEET
                Else
                    PrintLine(1, SPC(5), "Geo. #   Dist. (m)    Time (ms)      Geo. #   Dist. (m)    Time (ms)")
                    'This outputs the table the geophone numbers and distances to the report in METERS
                End If

                'Reflections are printed out in 2 columns
                'This writes the second column when there are less than 24 geophones
                'and the first column when there are more than 23 geophones
                ColLoc = 12
                aFact = 0
                If aFact <> 0 Then                          'used for 1.5-D seismogram
                    ColLoc = 13
                End If

                'This is the do loop for the reflection output
                For j = 1 To ColLoc

                    sGeo = j.ToString("##")
                    sGeoSpac = Project.GeoSpacing(j).ToString("###0.0")
                    sTime = Project.RFL_Times(j, i).ToString("###0.0")

                    sGeoInc = (j + 12).ToString("##")
                    sGeoSpacInc = Project.GeoSpacing(j + 12).ToString("###0.0")
                    sGeoSpacRfl = Project.RFL_Times(j + 12, i).ToString("###0.0")

                    PrintLine(1, SPC(7), sGeo.PadLeft(2), TAB(16), sGeoSpac.PadLeft(6, " "c), _
                        TAB(29), sTime.PadLeft(6, " "c), TAB(45), sGeoInc.PadLeft(2, " "c), _
                        TAB(53), sGeoSpacInc.PadLeft(6, " "c), TAB(66), sGeoSpacRfl.PadLeft(6, " "c))


                    'end of first column using ColLoc = 12
                Next j

            'end of i loop
            Next i


            FileClose(1)

        Catch ex As Exception                   'file error message

            FileClose(1)
            MessageBox.Show("Save operation failed!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ChkErr = 1                          'callers then keep no report file name

        End Try

    End Sub
    Private Sub CreateTextToPrint()

        Try

            ' Clearing first stops a new report from being added to text from an earlier print.
            TextToPrint = ""                'starts with an empty text

            FileOpen(1, Project.ReptFileName, OpenMode.Input)

            ' Each line is read without its line end, so vbCrLf is added back to keep the report's
            ' line breaks for printing.
            Do While Not EOF(1)
                'read sequential file
                TextToPrint = TextToPrint & (LineInput(1)) & vbCrLf

            Loop

            FileClose(1)

        Catch ex As Exception

            FileClose(1)
            MessageBox.Show("Create text to print operation failed!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub mnuBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles mnuBar.ButtonClick

        Dim AnyButton As System.Windows.Forms.ToolBarButton

        AnyButton = e.Button
        ' Select Case True runs the first case whose expression is True, which is the button that
        ' was clicked.
        Select Case True

            Case AnyButton Is btnNew                'new data set

                NewDataSet()

            Case AnyButton Is btnOpen               'open an existing data file

                OpenExternalFile()

            Case AnyButton Is btnSave               'save data to an existing file

                WriteFile()

            Case AnyButton Is btnListRefr           'listing of refraction times

                Dim Dlg As New frmRefractTimes
                Dlg.ShowDialog()


            Case AnyButton Is btnListRefl           'listing of reflection times

                Dim Dlg As New frmReflectTimes
                Dlg.ShowDialog()

            Case AnyButton Is btnPltSeis            'plot synthetic seismogram

                Dim Dlg As New frmPltSeis
                Dlg.ShowDialog()

            Case AnyButton Is btnChgWave            'change waveform parameters

                Dim Dlg As New frmWaveForm
                Dlg.ShowDialog()

            Case AnyButton Is btnRefrTD             'plot refraction time-distance curve

                Dim Dlg As New frmRefractTD
                Dlg.ShowDialog()

            Case AnyButton Is btnReflTD             'plot reflection time-distance curve

                Dim Dlg As New frmReflectTD
                Dlg.ShowDialog()

        End Select

    End Sub

    Private Sub NewDataSet()

        Dim Result As DialogResult              'dialog box results
        Dim Dlg2 As New frmInput                'call form for data input


        ' PrevData is False while frmInput collects a new model, and it is set to True once a data
        ' set is in place.
        PrevData = False
        Dlg2.ShowDialog()

        ' ChkErr is reset before leaving, so the next operation starts without the flag set.
        If ChkErr Then                      'if file opening error then ChkErr
            ChkErr = 0
            Exit Sub                        'and exit the subroutine
        End If
        ' The model is new, so the report of the last one can not be printed for it.
        mnuFilePrint.Enabled = False

        Try

            With SaveFileDialog                 'creates save file dialog
                .Filter = "Report Files (*.rpt)|*.rpt|All Files (*.*)|*.*"
                .FilterIndex = 1
            End With

            Result = SaveFileDialog.ShowDialog

            If Result = System.Windows.Forms.DialogResult.OK Then   'if user click OK
                SaveReport(SaveFileDialog.FileName)                 'call save report
                If ChkErr Then                                      'if file saving error then ChkErr
                    ChkErr = 0
                    Exit Sub
                End If

                Project.ReptFileName = SaveFileDialog.FileName      'assign the report file name
                mnuFilePrint.Enabled = True

            ElseIf Result = System.Windows.Forms.DialogResult.Cancel Then       'if user clicks Cancel
                ' Cancelling here exits before the buttons and menus below are shown, so they stay
                ' as they were, but for Print, turned off above.
                MessageBox.Show("A name for the report file has not been entered; therefore, a report can not be printed.", "No Report File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Save file operation failed!" & vbCrLf & ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)             'writes save file error message
            Exit Sub
        End Try

        ' Listing, plotting and saving are shown only after a model and its report file exist.
        btnSave.Visible = True                  'makes buttons and menus visible and enabled
        btnListRefr.Visible = True
        btnListRefl.Visible = True
        btnPltSeis.Visible = True
        btnChgWave.Visible = True
        btnRefrTD.Visible = True
        btnReflTD.Visible = True
        PrevData = True
        mnuShowTimes.Enabled = True
        mnuPlot.Enabled = True
        mnuViewEdit.Enabled = True
        mnuFileSave.Enabled = True
        mnuFileSaveAs.Enabled = True
        mnuFilePrint.Enabled = True
    End Sub
    Private Sub OpenExternalFile()

        Dim Result As DialogResult

        With OpenFileDialog
            .Filter = "SynSeis Files (*.syn)|*.syn|All Files (*.*)|*.*"
            .FilterIndex = 1
        End With

        Result = OpenFileDialog.ShowDialog
        Try

            If Result = System.Windows.Forms.DialogResult.OK Then               'user clicks OK button
                ' ReadFile reports its own errors. Only ChkErr tells this caller to stop before
                ' menus are enabled.
                ReadFile(OpenFileDialog.FileName)                               'passes file to readfile sub
                If ChkErr Then                                                  'if there was a read file error then ChkErr
                    ChkErr = 0
                    Exit Sub
                End If

                ' Menus are enabled before the report prompt, so cancelling the report still
                ' leaves the loaded model usable. Print waits for this model's report.
                Project.FileName = OpenFileDialog.FileName                      'assigns user file to project filename
                PrevData = True
                mnuShowTimes.Enabled = True                                     'makes buttons and menus visible and enabled
                mnuPlot.Enabled = True
                mnuViewEdit.Enabled = True
                mnuFileSave.Enabled = True
                mnuFileSaveAs.Enabled = True
                mnuFilePrint.Enabled = False
                btnSave.Visible = True
                btnListRefr.Visible = True
                btnListRefl.Visible = True
                btnPltSeis.Visible = True
                btnChgWave.Visible = True
                btnRefrTD.Visible = True
                btnReflTD.Visible = True

            ElseIf Result = System.Windows.Forms.DialogResult.Cancel Then       'if user clicks cancel, nothing

                Exit Sub

            End If

        Catch ex As Exception                                                   'print error message
            MessageBox.Show("Open file operation failed!" & vbCrLf & ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End Try

        Try
            With SaveFileDialog                                 'create file dialog
                .Filter = "Report Files (*.rpt)|*.rpt|All Files (*.*)|*.*"
                .FilterIndex = 1
            End With

            ' The report is written from the Project values just loaded by ReadFile.
            Result = SaveFileDialog.ShowDialog

            If Result = System.Windows.Forms.DialogResult.OK Then           'if user clicks OK
                SaveReport(SaveFileDialog.FileName)                         'pass data to report sub
                If ChkErr Then                                              'if report file error then ChkErr
                    ChkErr = 0
                    Exit Sub
                End If
                Project.ReptFileName = SaveFileDialog.FileName              'assignes report name contents
                mnuFilePrint.Enabled = True
            ElseIf Result = System.Windows.Forms.DialogResult.Cancel Then   'if user clicks cancel message
                MessageBox.Show("A name for the report file has not been entered; therefore, a report can not be printed.", "No Report File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show("Save file operation failed!" & vbCrLf & ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If MessageBox.Show("Do you want to quit the program?", "End Program", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' End stops the whole application at once.
            e.Cancel = False
            End
        Else
            ' Cancelling the event keeps the form open when the user answers No.
            e.Cancel = True
        End If

    End Sub
End Class
