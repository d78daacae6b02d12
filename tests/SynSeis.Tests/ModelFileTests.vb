''' <summary>
''' Model files (File > Open, Save and Save As) and the report (its file and its printing), through
''' frmMain's own steps.
''' </summary>
Public Class ModelFileTests

    <Fact>
    Public Sub OpenReadsTheModelAndComputesItsTimes()
        ' Load returns what each modal window showed. The read-success box has an empty caption,
        ' hence the leading colon.
        Assert.Equal({": File contents read successfully.  Continue with analysis."}, Load(TwoInterfaces).ToArray)

        Assert.Equal({"Test Model", "E", "C"}, {Project.Title, Project.Units, Project.SpacType})
        Assert.Equal(3, Project.Layers)
        ' Depths 10 and 30 come from thicknesses 10 and 20, and geophone 24 lies 10 + 23 * 10 =
        ' 240 ft out.
        Assert.Equal({10.0F, 30.0F}, {Project.Depth(1), Project.Depth(2)})
        Assert.Equal({10.0F, 240.0F}, {Project.GeoSpacing(1), Project.GeoSpacing(24)})
        Assert.Equal(" ft", Dlbl)
        ' Times are computed on load: the same 27.32 ms head wave and 22.36 ms reflection as
        ' entered by hand in frmInput.
        Assert.Equal(27.32, Project.RFR_Times(2, 2), 2)
        Assert.Equal(22.36, Project.RFL_Times(1, 2), 2)
    End Sub

    ''' <summary>
    ''' Each file has a title line, then units, spacing type and interface count, then velocity and
    ''' thickness per layer, the last velocity alone, the shot offset and the spacing. The cases
    ''' break the units, the interface count and a thickness, and give variable spacing one interval
    ''' instead of 23.
    ''' </summary>
    <Theory>
    <InlineData("""Bad""" & vbCrLf & """X"",""C"",1" & vbCrLf & "1000,10" & vbCrLf & "2000" & vbCrLf & "10" & vbCrLf & "10", "MEASUREMENT UNITS have not been defined!")>
    <InlineData("""Bad""" & vbCrLf & """E"",""C"",0" & vbCrLf & "1000" & vbCrLf & "10" & vbCrLf & "10", "Number of INTERFACES exceeds maximum allowed!")>
    <InlineData("""Bad""" & vbCrLf & """E"",""C"",1" & vbCrLf & "1000,0" & vbCrLf & "2000" & vbCrLf & "10" & vbCrLf & "10", "A THICKNESS for layer 1 has not been assigned a value!")>
    <InlineData("""Bad""" & vbCrLf & """E"",""V"",1" & vbCrLf & "1000,10" & vbCrLf & "2000" & vbCrLf & "10" & vbCrLf & "5", "Read file operation failed!")>
    Public Sub OpenRefusesABadFileAndKeepsTheCurrentModel(ByVal text As String, ByVal message As String)
        ' Loading a good model first lets the test see that the bad file leaves it in place.
        Load(TwoInterfaces)
        Dim Seen As List(Of String) = Load(text)

        ' Only the text after the caption's ": " is compared.
        Assert.StartsWith(message, Seen.Single.Substring(Seen.Single.IndexOf(": ") + 2))
        Assert.Equal(1, ChkErr)
        Assert.Equal("Test Model", Project.Title)
        ' ChkErr is shared, so the 1 is cleared before other tests run.
        ChkErr = 0
    End Sub

    <Fact>
    Public Sub AVelocityInversionIsReadOnlyWhenTheUserGoesOn()
        Load(TwoInterfaces)
        ' Answering No refuses the inverted file, counts an error and keeps Test Model. Answering
        ' Yes reads the file with refraction switched off.
        Load(Inverted, Modals.Press(DialogResult.No))
        Assert.Equal(1, ChkErr)
        Assert.Equal("Test Model", Project.Title)

        Load(Inverted, Modals.Press(DialogResult.Yes))
        Assert.Equal(0, ChkErr)
        Assert.True(Project.NoRefract)
        Assert.Equal(11.18, Project.RFL_Times(1, 2), 2)
    End Sub

    <Fact>
    Public Sub OpenAfterACancelledEditReadsTheFile()
        Load(TwoInterfaces)
        Dim FileName As String = Path.GetTempFileName
        File.WriteAllText(FileName, TwoInterfaces)
        ' The first answer cancels the View and Edit dialog, and the Yes is left for the read that
        ' follows.
        Using Main As New frmMain, Boxes As New Modals(Sub(f) DirectCast(f, frmInput).cmdCancel.PerformClick(), Modals.Press(DialogResult.Yes))
            Main.mnuViewEdit.PerformClick()
            Main.ReadFile(FileName)
            Assert.Equal(": File contents read successfully.  Continue with analysis.", Boxes.Seen.Last)
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesTheModelThatOpenReadsBack()
        ' Variable spacing: geophone intervals 1, 2, 3 ... 23 ft.
        Dim Text As String = """Spaced""" & vbCrLf & """M"",""V"",1" & vbCrLf & "1500,12.5" & vbCrLf & "2500" & vbCrLf & "5" & vbCrLf & String.Join(vbCrLf, Enumerable.Range(1, 23)) & vbCrLf
        Load(Text)
        ' Intervals 1 to 23 from a 5 offset put the geophones at 5, 6, 8 and finally 5 + 276 =
        ' 281.
        Assert.Equal({5.0F, 6.0F, 8.0F, 281.0F}, {Project.GeoSpacing(1), Project.GeoSpacing(2), Project.GeoSpacing(3), Project.GeoSpacing(24)})

        ' WriteFile is expected to write to this temporary name, which is then read back as a
        ' model.
        Project.FileName = Path.GetTempFileName
        Using Main As New frmMain
            CallPrivate(Main, "WriteFile")
        End Using
        Dim Written As String = Project.FileName
        ' Loading another model in between makes the values checked next come from the written
        ' file, not from memory.
        Load(TwoInterfaces)
        Load(File.ReadAllText(Written))

        Assert.Equal({"Spaced", "M", "V"}, {Project.Title, Project.Units, Project.SpacType})
        Assert.Equal({1500.0F, 2500.0F, 12.5F, 5.0F}, {Project.Vel(1), Project.Vel(2), Project.Thick(1), Project.ShotOffset})
        Assert.Equal(281.0F, Project.GeoSpacing(24))
    End Sub

    <Fact>
    Public Sub AFailedSaveSaysSoAndStopsNoLaterStep()
        Load(TwoInterfaces)
        ' A folder that does not exist makes the write fail.
        Project.FileName = Path.Combine(Path.GetTempPath, "no such folder", "model.syn")
        Using Main As New frmMain, Boxes As New Modals()
            Main.mnuFileSave.PerformClick()
            Assert.StartsWith("Error: Write to file operation failed!", Boxes.Seen.Single)
        End Using

        ' Drawing a seismogram afterwards still enables printing, so the failed save blocked no
        ' later step.
        Using Dlg As New frmPltSeis
            Dlg.Show()
            Dlg.chkReflect.Checked = True
            Dlg.optFor.Checked = True
            Dlg.optWiggle.Checked = True
            Dlg.editSweep.Text = "300"
            Dlg.cmdDraw.PerformClick()
            Assert.True(Dlg.cmdPrint.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TheReportListsTheModelAndItsTimes()
        Load(TwoInterfaces)
        Dim Report As String = Path.GetTempFileName
        Using Main As New frmMain
            CallPrivate(Main, "SaveReport", Report)
        End Using
        Dim Lines() As String = File.ReadAllLines(Report)

        ' Layer 3 is the bottom layer: velocity 3000.0 and dashes in place of a thickness.
        Assert.Contains(Lines, Function(l) l.Trim = "3            3000.0                -----")
        Assert.Contains("Geophone Interval:", Lines.Single(Function(l) l.Contains("Interval")))
        ' Geophone 2 at 20 ft: refractor 1 at 27.3 ms; geophone 14 beside it at 140 ft, 87.3 ms.
        Dim Refractor1 As Integer = Array.IndexOf(Lines, "Refractor:    1")
        ' The row three lines under the refractor heading pairs geophone 2 with geophone 14. The
        ' 87.3 ms is 140 / 2000 s + 17.32 ms.
        Assert.Equal("2        20.0         27.3          14       140.0         87.3", Lines(Refractor1 + 3).Trim)
        Assert.Contains(Lines, Function(l) l.Contains("Reflection Arrival Time"))

        ' An accepted inversion has no refraction times, so the report leaves that section out.
        Load(Inverted, Modals.Press(DialogResult.Yes))
        Using Main As New frmMain
            CallPrivate(Main, "SaveReport", Report)
        End Using
        Assert.DoesNotContain("Refraction Arrival Times", File.ReadAllText(Report))
    End Sub

    <Fact>
    Public Sub PrintingTheReportRunsOverPagesAndStartsAgainForTheNextPrint()
        Load(TwoInterfaces)
        Project.ReptFileName = Path.GetTempFileName
        Using Main As New frmMain
            CallPrivate(Main, "SaveReport", Project.ReptFileName)
            ' CreateTextToPrint runs only after SaveReport has written Project.ReptFileName.
            CallPrivate(Main, "CreateTextToPrint")
            Assert.StartsWith(vbCrLf & Space(25) & "Synthetic Field Seismogram Report", TextToPrint)

            ' The preview controller collects the pages in memory instead of sending them to a
            ' printer.
            Dim Preview As New Printing.PreviewPrintController
            Main.PrintDoc.PrintController = Preview
            Main.PrintDoc.Print()
            Dim Pages As Integer = Preview.GetPreviewPageInfo.Length
            ' A second print with the same page count shows that printing starts again from the
            ' top of the text.
            Main.PrintDoc.Print()

            Assert.True(Pages >= 2)
            Assert.Equal(Pages, Preview.GetPreviewPageInfo.Length)
        End Using
    End Sub

End Class
