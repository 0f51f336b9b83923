''' <summary>
''' Modeless progress window with a Cancel button. Its callers loop on the UI thread without
''' pumping messages, so the setters and CountUp call Application.DoEvents for Cancel to be clicked.
''' </summary>
Public Class ProgressDialog
    ''' <summary>
    ''' Only the Cancel button sets this, and nothing here clears it, so once canceled the dialog
    ''' stays canceled; callers poll Canceled between steps.
    ''' </summary>
    Private _canceled As Boolean = False
    ''' <summary>
    ''' Counts CountUp calls on its own, so it keeps rising after the bar reaches Maximum and while
    ''' the bar is in marquee style.
    ''' </summary>
    Private _total As Long = 0

    Public WriteOnly Property Title() As String
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    Public WriteOnly Property Message() As String
        Set(ByVal value As String)
            lblMessage.Text = value
            Application.DoEvents()
        End Set
    End Property

    Public Property Minimum() As Integer
        Get
            Return ProgressBar1.Minimum
        End Get
        Set(ByVal value As Integer)
            ProgressBar1.Minimum = value
        End Set
    End Property

    Public Property Maximum() As Integer
        Get
            Return ProgressBar1.Maximum
        End Get
        Set(ByVal value As Integer)
            ProgressBar1.Maximum = value
        End Set
    End Property

    Public Property Value() As Integer
        Get
            Return ProgressBar1.Value
        End Get
        Set(ByVal value As Integer)
            ' ProgressBar.Value throws outside Minimum..Maximum, so the value is clamped first;
            ' with Minimum 0 and Maximum 100, a value of 130 shows 100 and -5 shows 0.
            ProgressBar1.Value = Math.Max(ProgressBar1.Minimum, Math.Min(ProgressBar1.Maximum, value))
            Application.DoEvents()
        End Set
    End Property

    ''' <summary>
    ''' CountUp の呼び出し回数
    ''' </summary>
    Public ReadOnly Property Total() As Long
        Get
            Return _total
        End Get
    End Property

    Public ReadOnly Property Canceled() As Boolean
        Get
            Return _canceled
        End Get
    End Property

    ''' <summary>
    ''' True: 件数の分からない処理 (マーキー表示)
    ''' </summary>
    Public WriteOnly Property SetLoop() As Boolean
        Set(ByVal value As Boolean)
            ' Marquee ignores Value, and CountUp checks for this style so that it only counts.
            ProgressBar1.Style = If(value, ProgressBarStyle.Marquee, ProgressBarStyle.Blocks)
        End Set
    End Property

    Public WriteOnly Property DisablCancel() As Boolean
        Set(ByVal value As Boolean)
            btnCancel.Enabled = Not value
        End Set
    End Property

    Public Sub CountUp()
        _total += 1
        ' This guard stops the bar from being pushed past Maximum, which would throw; in marquee
        ' style the bar is left alone.
        If ProgressBar1.Style <> ProgressBarStyle.Marquee AndAlso ProgressBar1.Value < ProgressBar1.Maximum Then
            ProgressBar1.Value += 1
        End If
        ' DoEvents lets a pending Cancel click run btnCancel_Click before the caller next reads
        ' Canceled.
        Application.DoEvents()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _canceled = True
        ' The flag is already set, so the button is disabled to end further clicks.
        btnCancel.Enabled = False
    End Sub
End Class
