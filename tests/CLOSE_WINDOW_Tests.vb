Public Class CLOSE_WINDOW_Tests
    ' Starts the program through its entry point, as a user starts it, and closes the trial notice
    ' with OK, with Cancel, or with Close() as its close box does. Each case runs in an application
    ' domain of its own: under Mono, a second run in one domain whose main form closes from the
    ' notice's buttons never leaves its message loop.
    <Theory>
    <InlineData("OK_Button")>
    <InlineData("Cancel_Button")>
    <InlineData("Close")>
    Public Sub TrialNoticeShowsExpiryDateAndEndsProgram(ByVal way As String)
        Dim setup As New System.AppDomainSetup With {.ApplicationBase = System.AppDomain.CurrentDomain.BaseDirectory}
        Dim domain = System.AppDomain.CreateDomain(way, Nothing, setup)
        Dim run = CType(domain.CreateInstanceAndUnwrap(GetType(ProgramRun).Assembly.FullName, GetType(ProgramRun).FullName), ProgramRun)
        Dim shownDate As String = Nothing
        Assert.True(run.Ends(way, shownDate), "the program did not end")
        Assert.Equal("27-June 2013", shownDate)
    End Sub
End Class

' Runs the program on a thread of its own in the domain that it is made in, and closes the notice in the given way.
Public Class ProgramRun
    Inherits System.MarshalByRefObject

    Public Function Ends(ByVal way As String, ByRef shownDate As String) As Boolean
        Dim seen As String = Nothing
        Dim program As New System.Threading.Thread(
            Sub()
                Dim ticks As Integer = 0
                Dim timer As New Timer With {.Interval = 100}
                AddHandler timer.Tick,
                    Sub()
                        ticks += 1
                        Dim forms = Application.OpenForms.Cast(Of Form)().ToArray()
                        Dim notice = forms.FirstOrDefault(Function(f) TypeOf f Is CLOSE_WINDOW AndAlso f.Visible)
                        If notice IsNot Nothing Then
                            timer.Stop()
                            seen = notice.Controls("EXD").Text
                            If way = "Close" Then notice.Close() Else CType(notice.Controls.Find(way, True)(0), Button).PerformClick()
                        ElseIf ticks > 50 Then
                            ' The notice never showed: give up so that the test fails instead of hanging.
                            timer.Stop()
                            For Each f In forms
                                f.Close()
                            Next
                        End If
                    End Sub
                timer.Start()
                GetType(CLOSE_WINDOW).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}})
            End Sub)
        program.IsBackground = True
        program.SetApartmentState(System.Threading.ApartmentState.STA)
        program.Start()
        Ends = program.Join(System.TimeSpan.FromSeconds(30))
        shownDate = seen
    End Function
End Class
