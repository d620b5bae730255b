''' <summary>
''' After 27 June 2013, loading shows CLOSE_WINDOW modally, then closes this form.
''' </summary>
Public Class DRARAVIK_GENERAL
    Private Sub DRARAVIK_GENERAL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Strictly later, so on 27 June 2013 the form stays open.
        If Date.Today > New Date(2013, 6, 27) Then
            CLOSE_WINDOW.ShowDialog()
            Me.Close()
        End If
    End Sub
End Class
