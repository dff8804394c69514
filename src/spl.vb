Partial Public NotInheritable Class spl


    Private Sub spl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Application.Info.Title <> "" Then
            Me.ApplicationTitle.Text = My.Application.Info.Title
        Else
            Me.ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        ' Version.Text is the template "{0}.{1:00}", so version 1.2 shows as "1.02".
        Me.Version.Text = System.String.Format(Me.Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        Me.Copyright.Text = My.Application.Info.Copyright

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each 20 ms tick, p2 grows 10 px until it reaches the form height, then p3 widens 20 px
        ' per tick until it reaches the form width.
        If p2.Height < Me.Height Then
            p2.Height += 10
        ElseIf p3.Width < Me.Width Then
            p3.Width += 20
        End If

        ' The timer stops itself once the form is hidden.
        If (Not Me.Visible) Then Timer1.Enabled = False

    End Sub

End Class
