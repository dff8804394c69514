' Shows live signal traces for a list of channels: m_bitmap and m_g are public so other code can
' draw into the current frame, with m_mutex guarding them. Timer1 invalidates the form on each
' tick, and frmSignal_Paint takes the mutex, labels each channel in its colour, blits the bitmap
' and swaps in a blank one. Menu items pause the timer, pick and persist the background colour,
' switch between topmost and MDI child of g_main, and save the bitmap. A user close hides the form
' and resets the channels.
Imports System.Threading
Public Class frmSignal

  ''// for receiver
  Public  m_bitmap As Bitmap
  ''' <summary>
  ''' m_g always draws into m_bitmap, and each paint replaces both together, so they should only be
  ''' used while holding m_mutex.
  ''' </summary>
  Public  m_g As Graphics

  Public m_mutex As New Mutex(False)    'define a mutex to avoid two batch of processing

  Public m_Purechannels As New clsChannelClientsMgr() ''// to receive different kind of signal channel

  ''' <summary>
  ''' One shared brush is recoloured per channel just before its label is drawn.
  ''' </summary>
  Public m_brsh As New SolidBrush(Color.AliceBlue)


  Private Sub frmSignal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Closing by the user only hides the form, so this instance, its bitmap and its channel list
    ' stay alive for the next time it is shown.
    If e.CloseReason <> CloseReason.UserClosing Then Return
    e.Cancel = True
    Me.Hide()

    Dim m, n, k As Integer
    ' Unchecks every node exactly three levels below the first root node; nodes at other depths
    ' keep their state.
    For m = 0 To g_main.tv.Nodes(0).Nodes.Count - 1
      For n = 0 To g_main.tv.Nodes(0).Nodes(m).Nodes.Count - 1
        For k = 0 To g_main.tv.Nodes(0).Nodes(m).Nodes(n).Nodes.Count - 1
          g_main.tv.Nodes(0).Nodes(m).Nodes(n).Nodes(k).Checked = False
        Next
      Next
    Next

    Dim i As Int32
    ' Each channel's flags are reset before Clear drops it from this list.
    For i = 0 To m_Purechannels.Count - 1
      m_Purechannels(i).m_bShow = False
      m_Purechannels(i).m_bFixed = False
      m_Purechannels(i).unrecd = False
    Next
    m_Purechannels.Clear()
  End Sub

  ''' <summary>
  ''' Calls ShowSignal on each channel in list order; an exception ends the loop silently, so later
  ''' channels are skipped for that call.
  ''' </summary>
  Private Sub ShowChannels()
    Try

    Dim i As Int32

    For i = 0 To Me.m_Purechannels.Count - 1
      Me.m_Purechannels(i).ShowSignal()
    Next

    Catch ex As Exception
    End Try

  End Sub
  Private Sub frmSignal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' The first bitmap covers the whole form; later paints replace it with one 46 pixels shorter.
    m_bitmap = New Bitmap(Me.Width, Me.Height, Imaging.PixelFormat.Format32bppRgb)
    m_g = Graphics.FromImage(m_bitmap)

    ' Double buffering keeps the full repaint on every tick from flickering.
    Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw _
           Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)

    ' The Tag records the current state: Nothing means topmost, "0" means not, so the first menu
    ' click toggles the right way.
    If Not Me.TopMost Then
      Me.TopMustToolStripMenuItem.Tag = "0"
      Me.TopMustToolStripMenuItem.Text = "Enable Topmust"
    Else
      Me.TopMustToolStripMenuItem.Tag = Nothing
      Me.TopMustToolStripMenuItem.Text = "Disable Topmust"
    End If
    Me.BackColor = My.Settings.SignalBKG
  End Sub

  Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    Try
      ' Passing False redraws the form without its child controls, which raises frmSignal_Paint.
      Me.Invalidate(False)
    Catch ex As Exception
    End Try
  End Sub
  Private Sub PnlSignal_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    Try
      Me.m_mutex.WaitOne(100, True)
      Try

        Dim i As Int32

        For i = 0 To m_Purechannels.Count - 1
          m_brsh.Color = Me.m_Purechannels(i).m_color
          m_g.DrawString("Card" & Me.m_Purechannels(i).m_sCard & "Ch" & Me.m_Purechannels(i).m_sChannel, Me.Font, Me.m_brsh, Me.Width - 80, (i + 1) * 15 + 10)
        Next


        e.Graphics.DrawImage(m_bitmap, 60, 60, Me.Width, Me.Height - 60)
        Me.m_bitmap = New Bitmap(Me.Width, Me.Height - 60, Imaging.PixelFormat.Format32bppRgb)
        Me.m_bitmap.MakeTransparent()
        Me.m_g = Graphics.FromImage(m_bitmap)
      Catch ex As Exception

      End Try

      Me.m_mutex.ReleaseMutex()
    Catch ex As Exception
    End Try

  End Sub

  Private Sub PauseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PauseToolStripMenuItem.Click
    ' Tag Nothing means running; stopping Timer1 ends the timer-driven repaints until Resume.
    If Me.PauseToolStripMenuItem.Tag Is Nothing Then
      Me.PauseToolStripMenuItem.Tag = "0"
      Me.PauseToolStripMenuItem.Text = "Resume"
      Timer1.Enabled = False
    Else
      Me.PauseToolStripMenuItem.Tag = Nothing
      Me.PauseToolStripMenuItem.Text = "Pause"
      Timer1.Enabled = True
    End If
  End Sub

  Private Sub ChangeBackColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeBackColorToolStripMenuItem.Click
    Me.ColorDialog1.Color = Me.BackColor
    If Me.ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
      Me.BackColor = Me.ColorDialog1.Color
      ' Saved in My.Settings so the next Load applies the same colour.
      My.Settings.SignalBKG = Me.ColorDialog1.Color
      My.Settings.Save()
    End If
  End Sub

  Private Sub TopMustToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopMustToolStripMenuItem.Click
    ' From topmost, the form drops TopMost and becomes an MDI child of g_main; otherwise it is
    ' detached and made topmost.
    If Me.TopMustToolStripMenuItem.Tag Is Nothing Then
      Me.TopMustToolStripMenuItem.Tag = "0"
      Me.MdiParent = g_main
      Me.TopMustToolStripMenuItem.Text = "Enable Topmust"
      Me.TopMost = False
    Else
      Me.TopMustToolStripMenuItem.Tag = Nothing
      Me.TopMustToolStripMenuItem.Text = "Disable Topmust"
      Me.TopMost = True
      ' Mono's MDI manager keeps its handlers on the form after MdiParent is cleared, and they fail
      ' on a free window, so they are taken off first.
      Dim manager As Object = GetType(Form).GetField("window_manager", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(Me)
      If manager IsNot Nothing AndAlso manager.GetType().Name = "MdiWindowManager" Then
        For Each name As String In {"LocationChanged", "SizeChanged", "TextChanged", "VisibleChanged"}
          ' The handler name is built from the event, e.g. "FormSizeChangedHandler", and bound to
          ' this manager so the removal matches the registered delegate.
          GetType(Control).GetEvent(name).RemoveEventHandler(Me, [Delegate].CreateDelegate(GetType(EventHandler), manager, "Form" & name & "Handler"))
        Next
      End If
      Me.MdiParent = Nothing
    End If
  End Sub

  Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
    If Me.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
      Try
        ' Paint swaps bitmaps after showing one, so this saves the frame built since the last
        ' paint, not the one on screen.
        Me.m_bitmap.Save(Me.SaveFileDialog1.FileName, Imaging.ImageFormat.Bmp)
      Catch ex As Exception
        MsgBox(ex.Message)
      End Try
    End If
  End Sub

  Private Sub frmSignal_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    Try
      ' Without the mutex the receivers may be drawing, so this paint is skipped.
      If Not Me.m_mutex.WaitOne(100, True) Then Exit Sub

      Try
        Dim i As Int32

        For i = 0 To m_Purechannels.Count - 1
          m_brsh.Color = Me.m_Purechannels(i).m_color
          ' Labels sit 80 pixels from the right edge, 15 apart: channel 0 at y 45, channel 1 at y
          ' 60.
          m_g.DrawString("Card" & Me.m_Purechannels(i).m_sCard & "Ch" & Me.m_Purechannels(i).m_sChannel, Me.Font, Me.m_brsh, Me.Width - 80, (i + 1) * 15 + 30)
        Next


        e.Graphics.DrawImageUnscaled(m_bitmap, 0, 10)

        ' A fresh bitmap replaces the one just drawn, which is then freed, so each frame starts
        ' empty and old traces do not pile up.
        Dim shown As Bitmap = Me.m_bitmap, shownG As Graphics = Me.m_g
        ' The new bitmap is 46 pixels shorter than the form; a 400-pixel form gives 354.
        Me.m_bitmap = New Bitmap(Me.Width, Me.Height - 46, Imaging.PixelFormat.Format32bppRgb)
        Me.m_bitmap.MakeTransparent()
        Me.m_g = Graphics.FromImage(m_bitmap)
        shownG.Dispose() : shown.Dispose()
      Catch

      End Try

      ' Reached only after a successful wait, because the inner Try catches every drawing error.
      Me.m_mutex.ReleaseMutex()
    Catch ex As Exception
    End Try
  End Sub

End Class
