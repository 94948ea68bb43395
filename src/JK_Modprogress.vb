''' <summary>
''' Progress window for long jobs run on the UI thread. JK_ShowProgressbar opens it,
''' JK_ReSetProgressbar moves it on and reports a cancel, JK_CloseProgressbar closes it. Only one
''' window exists at a time; ReSet and Close without an open window do nothing.
''' </summary>
Public Module JK_Modprogress

    Private frmProgress As JK_FrmProgress

    ''' <summary>
    ''' Opens the window, or reuses the open one, and clears an earlier cancel. pMax 0 leaves the
    ''' bar empty; otherwise it shows pValue of pMax. Callers pass no owner (pOwner).
    ''' </summary>
    Public Sub JK_ShowProgressbar(ByVal pTitle As String, ByVal pCaption As String, Optional ByVal pOwner As Form = Nothing, Optional ByVal pMax As Integer = 0, Optional ByVal pValue As Integer = 0, Optional ByVal pMessage As String = "")
        If frmProgress Is Nothing OrElse frmProgress.IsDisposed Then
            frmProgress = New JK_FrmProgress
            frmProgress.Show()
        End If
        frmProgress.Cancelled = False
        frmProgress.btnCancel.Enabled = True
        dmSetProgress(pTitle, pCaption, pMax, pValue, pMessage, 0)
    End Sub

    ''' <summary>
    ''' Sets the window's texts and bar and lets it repaint and take a Cancel click. pMarquee -1
    ''' with no pMax runs the bar as busy. Returns True once the user has clicked Cancel; False
    ''' when no window is open.
    ''' </summary>
    Public Function JK_ReSetProgressbar(ByVal pTitle As String, ByVal pCaption As String, Optional ByVal pMax As Integer = 0, Optional ByVal pValue As Integer = 0, Optional ByVal pMessage As String = "", Optional ByVal pMarquee As Integer = 0) As Boolean
        If frmProgress Is Nothing OrElse frmProgress.IsDisposed Then Return False
        If frmProgress.Cancelled = False Then
            dmSetProgress(pTitle, pCaption, pMax, pValue, pMessage, pMarquee)
        Else
            Application.DoEvents()
        End If
        Return frmProgress.Cancelled
    End Function

    Public Sub JK_CloseProgressbar()
        If frmProgress Is Nothing Then Exit Sub
        If Not frmProgress.IsDisposed Then
            frmProgress.Close()
            frmProgress.Dispose()
        End If
        frmProgress = Nothing
        Application.DoEvents()
    End Sub

    Private Sub dmSetProgress(ByVal pTitle As String, ByVal pCaption As String, ByVal pMax As Integer, ByVal pValue As Integer, ByVal pMessage As String, ByVal pMarquee As Integer)
        With frmProgress
            .Text = pTitle
            .lblTitle.Text = pTitle
            .lblCaption.Text = pCaption
            .lblMessage.Text = pMessage
            If pMax > 0 Then
                .pbProgress.Style = ProgressBarStyle.Continuous
                .pbProgress.Maximum = pMax
                .pbProgress.Value = Math.Max(0, Math.Min(pValue, pMax))
            ElseIf pMarquee <> 0 Then
                .pbProgress.Style = ProgressBarStyle.Marquee
            Else
                .pbProgress.Style = ProgressBarStyle.Continuous
                .pbProgress.Value = 0
            End If
            .Refresh()
        End With
        Application.DoEvents()
    End Sub
End Module
