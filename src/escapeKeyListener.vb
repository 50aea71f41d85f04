''' <summary>
''' This class handles the ESC key press functions.
''' </summary>
Public Class escapeKeyListener


    Public WithEvents frm As Form
    Dim isDialog As Boolean

    ''' <summary>
    ''' The constructor of the class
    ''' </summary>
    ''' <param name="callerForm">the form this instance is part of</param>
    ''' <param name="isDialog">if true, clicking ESC will close the caller form.</param>
    Public Sub New(callerForm As Form, isDialog As Boolean)
        Me.frm = callerForm
        Me.isDialog = isDialog
        ' KeyPreview routes key presses to the form before the focused control, so Escape works
        ' whichever control has focus.
        callerForm.KeyPreview = True
    End Sub

    ''' <summary>
    ''' The key down event of the caller form.
    ''' </summary>
    Private Sub frm_KeyDown(sender As Object, e As KeyEventArgs) Handles frm.KeyDown
        If e.KeyCode = Keys.Escape Then
            If isDialog Then
                ' Setting DialogResult closes a modal form and returns Cancel to the ShowDialog
                ' caller.
                frm.DialogResult = DialogResult.Cancel
            Else
                frm.Close()
            End If

        End If
    End Sub


End Class
