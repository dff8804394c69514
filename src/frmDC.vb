''' <summary>
''' DC view. The Special16 clients in m_Ch16channels draw the level of each data channel in
''' m_Purechannels into m_bitmap; every timer tick shows that frame and starts a fresh one, as
''' frmSignal does.
''' </summary>
Public Class frmDC

    Public m_bitmap As Bitmap
    Public m_g As Graphics
    Public m_mutex As New Threading.Mutex(False)
    Public m_Purechannels As New clsChannelClientsMgr()
    Public m_Ch16channels As New clsChannelClientsMgr()
    Private m_brsh As New SolidBrush(Color.Black)

    ''' <summary>
    ''' The y of a level on a view H pixels high, on the scale ShowDC draws: a mu-law code
    ''' (bLinear False) goes through the decoding table, a linear 16-bit sample is used as it is.
    ''' </summary>
    Public Shared Function ComputePCMPoint(ByVal nValue As Int16, ByVal H As Integer, ByVal bLinear As Boolean) As Integer
        Dim nLevel As Integer = nValue
        If Not bLinear Then nLevel = DCSearchEngine.CDC.g_pMulawToLinearTable(nValue And &HFF) * 16
        nLevel += 32767
        Return Math.Min(H - 2 - nLevel * (H - 2) / 65534, H - 2)
    End Function

    Private Sub frmDC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NewFrame()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw _
               Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
        Me.BackColor = My.Settings.DCBKG
    End Sub

    Private Sub NewFrame()
        If m_g IsNot Nothing Then m_g.Dispose() : m_bitmap.Dispose()
        m_bitmap = New Bitmap(Me.Width, Math.Max(Me.Height - 46, 1), Imaging.PixelFormat.Format32bppRgb)
        m_bitmap.MakeTransparent()
        m_g = Graphics.FromImage(m_bitmap)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Invalidate(False)
    End Sub

    Private Sub frmDC_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Without the mutex the Special16 clients may be drawing, so this paint is skipped.
        If Not m_mutex.WaitOne(100) Then Return
        Try
            For i As Integer = 0 To m_Purechannels.Count - 1
                m_brsh.Color = m_Purechannels(i).m_color
                m_g.DrawString("Card" & m_Purechannels(i).m_sCard & "Ch" & m_Purechannels(i).m_sChannel, Me.Font, m_brsh, Me.Width - 80, (i + 1) * 15 + 30)
            Next
            e.Graphics.DrawImageUnscaled(m_bitmap, 0, 10)
            NewFrame()
        Catch ex As Exception
        End Try
        m_mutex.ReleaseMutex()
    End Sub

    ''' <summary>
    ''' Closing by the user only hides the view and stops the DC drawing of its channels.
    ''' </summary>
    Private Sub frmDC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason <> CloseReason.UserClosing Then Return
        e.Cancel = True
        Me.Hide()
        For i As Integer = 0 To m_Ch16channels.Count - 1
            m_Ch16channels(i).m_bShowDC = False
        Next
        m_Ch16channels.Clear()
        m_Purechannels.Clear()
    End Sub
End Class
