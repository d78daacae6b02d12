''' <summary>
''' Builds the splash and main forms together, then checks that the main window has its icon, twelve
''' toolbar buttons and four top-level menu captions.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowIsCreatedWithItsResources()
        Using Splash As New frmSplash, Main As New frmMain
            Assert.NotNull(Main.Icon)
            Assert.Equal(12, Main.mnuBar.Buttons.Count)
            Assert.Equal({"&File", "&Show Times", "&Plot", "&About"}, Main.MainMenu.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text).ToArray)
        End Using
    End Sub

End Class
