''' <summary>
''' About > Background and Version (jobs 14 and 15), and leaving the program (job 16).
''' </summary>
Public Class AboutTests

    <Fact>
    Public Sub BackgroundDescribesTheProgramAndItsAssumptions()
        Using Main As New frmMain
            Main.Show()
            Main.mnuAboutBackground.PerformClick()
            ' The main window owns the About windows, which keeps them in front of it.
            Using Dlg As frmAbout = Main.OwnedForms.OfType(Of frmAbout).Single
                ' The text is written when the window manager activates the window.
                Dim Waited As Stopwatch = Stopwatch.StartNew
                Do While Dlg.TxtAbout.Text = "" AndAlso Waited.ElapsedMilliseconds < 5000
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                Loop
                Assert.Contains("Model Assumptions:", Dlg.TxtAbout.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub VersionShowsTheBuiltProgram()
        Using Main As New frmMain
            Main.Show()
            Main.mnuAboutVersion.PerformClick()
            Using Dlg As frmVersion = Main.OwnedForms.OfType(Of frmVersion).Single
                Assert.Equal({"SynSeis", "Version " & GetType(frmVersion).Assembly.GetName.Version.ToString}, {Dlg.lblName.Text, Dlg.lblVersion.Text})
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ExitAsksFirstAndNoKeepsTheProgram()
        Using Main As New frmMain, Boxes As New Modals(Modals.Press(DialogResult.No), Modals.Press(DialogResult.No))
            Main.Show()
            Main.mnuExit.PerformClick()
            Main.Close()
            Assert.Equal(2, Boxes.Seen.Count)
            Assert.All(Boxes.Seen, Sub(s) Assert.Equal("End Program: Do you want to quit the program?", s))
            Assert.True(Main.Visible)
        End Using
    End Sub

End Class
