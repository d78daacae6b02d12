Option Strict Off
Option Explicit On

''' <summary>
''' Print-choice dialog for the time-distance curves. It writes SynSeisMod.PrntTDOnly, and flags
''' Cancel by setting SynSeisMod.ChkErr to 1.
''' </summary>
Public Class frmSelPrnt
    Inherits System.Windows.Forms.Form

    Private Sub frmSelPrnt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The curve alone is offered first.
        optTDOnly.Checked = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        SynSeisMod.ChkErr = 1
        Me.Close()
    End Sub

    Private Sub cmdAccept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        ' True prints the curve alone; False adds the model information box.
        SynSeisMod.PrntTDOnly = optTDOnly.Checked
        Me.Close()
    End Sub

End Class
