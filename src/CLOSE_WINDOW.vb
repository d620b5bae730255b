''' <summary>
''' Both the OK and the Cancel button record a dialog result, close this window, and then close the
''' DRARAVIK_GENERAL form, so the two buttons differ only in the result they hand back.
''' </summary>
Public Class CLOSE_WINDOW
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The result is set before Close so that a caller waiting on ShowDialog reads OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        ' DRARAVIK_GENERAL is the startup form, and the application shuts down after the main form
        ' closes, so this call ends the whole program.
        DRARAVIK_GENERAL.Close()
        Me.Close()


    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' This is the same close sequence as OK, but it reports Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
        DRARAVIK_GENERAL.Close()
        Me.Close()

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub CLOSE_WINDOW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub EXD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EXD.Click

    End Sub
End Class
