Option Strict Off
Option Explicit On

''' <summary>
''' Shows the program's name and the version of the built assembly.
''' </summary>
Public Class frmVersion
    Inherits System.Windows.Forms.Form

    Private Sub frmVersion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Info As System.Reflection.AssemblyName = System.Reflection.Assembly.GetExecutingAssembly().GetName()

        lblName.Text = Info.Name
        lblVersion.Text = "Version " & Info.Version.ToString
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
