' Builds a fixed description of the seismogram program and its model assumptions in a text box
' whenever the form is activated, and closes the form when its button is clicked.
Option Strict Off
Option Explicit On

Public Class frmAbout
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activated fires each time the form regains focus, so the first assignment resets the box to
    ''' a single line break before appending; otherwise repeated activations would stack copies of
    ''' the message.
    ''' </summary>
    Private Sub frmAbout_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        '***********************************************************************
        '   This is the Activated subroutine for the About form.  It puts
        '   messages in the text box.
        '***********************************************************************

        TxtAbout.Text = vbCrLf

        ' Each line is indented with spaces and ended with vbCrLf by hand, so the paragraph
        ' layout, including the split word across two lines, is fixed in the string itself.
        TxtAbout.Text = TxtAbout.Text & _
                           "        SynSeis is a graphical application to plot a synthetic field seismogram for" & vbCrLf & _
                           "     a hypothetical layered earth model defined by the user.  The program can" & vbCrLf & _
                           "     compute both refraction and reflection travel times for a 24-geophone spread." & vbCrLf & _
                           "     The user inputs the model-layer parameters (number of layers in model, vel-" & vbCrLf & _
                           "     ocity, and thickness), spread parameters (shot offset and geophone interval)," & vbCrLf & _
                           "     and plot parameters (delay time and sweep time).  A complete report can be" & vbCrLf & _
                           "     output to the printer if desired." & vbCrLf

        ' The final assumption has no trailing vbCrLf, so the text ends on that line with no blank
        ' line after it.
        TxtAbout.Text = TxtAbout.Text & _
                        "     " & vbCrLf & _
                        "     Model Assumptions:" & vbCrLf & _
                        "        1. Layers are horizontal, homogeneous and isotropic." & vbCrLf & _
                        "        2. Layers are infinite in areal extent." & vbCrLf & _
                        "        3. Multiple reflections are not considered." & vbCrLf & _
                        "        4. A high velocity layer will shield ALL low velocity zones under it" & vbCrLf & _
                        "           regardless of the depth and prevent refractions off of the top of" & vbCrLf & _
                        "           the low velocity layers from reaching the surface."

    End Sub

    ''' <summary>
    ''' Only closes the form; nothing is stored or returned to the caller.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        '**********************************************************************
        ' This is the Click subroutine for the cmdClose button. It just closes
        ' the About form.
        '**********************************************************************

        Me.Close()


    End Sub

End Class
