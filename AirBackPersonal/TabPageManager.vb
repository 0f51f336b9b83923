' Keeps a list of every tab page of one TabControl with a visibility flag, so pages can be taken
' off the control and later put back in their first order. Each visibility change rebuilds the
' control's page collection from that list, adding only flagged pages. Index arguments address the
' list, which still holds hidden pages, while the SelectedIndex getter reports the control's own
' index. Failures are rethrown as ApplicationException with the method name appended to the
' message.
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms

Public Class TabPageManager
    ''' <summary>
    ''' One list entry: the page object and whether the rebuild in ChangeTabPageVisible adds it to
    ''' the control.
    ''' </summary>
    Private Class TabPageInfo
        Public TabPage As TabPage
        Public Visible As Boolean
        Public Sub New(page As TabPage, IsVisible As Boolean)
            TabPage = page
            Visible = IsVisible
        End Sub
    End Class
    ''' <summary>
    ''' Entry order is the display order; hidden pages stay here, so list indexes and control
    ''' indexes differ once any page is hidden.
    ''' </summary>
    Private _tabPageInfos As List(Of TabPageInfo)
    Private _tabControl As TabControl = Nothing
    Public Sub New(ByVal tabControl As TabControl)
        Try
            _tabPageInfos = New List(Of TabPageInfo)
            _tabControl = tabControl
            ' Snapshot of the pages present at construction, all marked visible; pages added to
            ' the control later by other code are not tracked.
            For Each tp As TabPage In _tabControl.TabPages
                _tabPageInfos.Add(New TabPageInfo(tp, True))     '全表示状態
            Next
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbCrLf + Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Public ReadOnly Property Length() As Integer
        Get
            Return _tabPageInfos.Count
        End Get
    End Property
    Public Property SelectedIndex() As Integer
        Get
            Return _tabControl.SelectedIndex
        End Get
        Set(value As Integer)
            ' Values outside 0 to Count - 1 are ignored rather than passed to the control.
            If 0 <= value And value < _tabPageInfos.Count Then
                _tabControl.SelectedIndex = value
            End If
        End Set
    End Property
    Default Public ReadOnly Property TabPages(ByVal index As Integer) As TabPage
        Get
            Return _tabPageInfos(index).TabPage
        End Get
    End Property
    Public WriteOnly Property Text(ByVal index As Integer) As String
        Set(ByVal value As String)
            _tabPageInfos(index).TabPage.Text = value
        End Set
    End Property
    Public Sub AddTabPage(ByVal tp As TabPage)
        Try
            _tabPageInfos.Add(New TabPageInfo(tp, True))     '全表示状態
            _tabControl.TabPages.Add(tp)
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbCrLf + Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
    Public Sub RemoveTabPage(ByVal index As Integer)
        Try
            ' The page is fetched through the list entry before that entry is dropped, because
            ' RemoveAt shifts every later index down by one.
            _tabControl.TabPages.Remove(_tabPageInfos(index).TabPage)  '指定されたページを削除
            _tabPageInfos.RemoveAt(index)
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbCrLf + Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
    Public Sub RemoveAllTabPage()
        Try
            _tabPageInfos.Clear()
            _tabControl.TabPages.Clear()
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbCrLf + Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
    Public Sub ChangeAllVisible()
        Try
            For ix As Integer = 0 To _tabPageInfos.Count - 1
                ChangeTabPageVisible(ix, True)
            Next
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbCrLf + Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
    Public Sub ChangeOneVisible(ByVal index As Integer)
        Try
            For ix As Integer = 0 To _tabPageInfos.Count - 1
                ' Example: with three pages and index 1 the flags become False, True, False; an
                ' index outside the list leaves every page hidden.
                If ix = index Then
                    ChangeTabPageVisible(ix, True)
                Else
                    ChangeTabPageVisible(ix, False)
                End If
            Next
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbCrLf + Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
    ''' <summary>
    ''' The flag is set first, then the control is emptied and refilled in list order, which puts a
    ''' reshown page back in its first place: pages A, B, C with B hidden display A, C, and showing
    ''' B again gives A, B, C.
    ''' </summary>
    Private Sub ChangeTabPageVisible(ByVal index As Integer, ByVal IsVisible As Boolean)
        Try
            _tabPageInfos(index).Visible = IsVisible
            _tabControl.SuspendLayout()
            _tabControl.TabPages.Clear()
            For ix As Integer = 0 To _tabPageInfos.Count - 1
                If _tabPageInfos(ix).Visible Then
                    _tabControl.TabPages.Add(_tabPageInfos(ix).TabPage)
                End If
            Next
            _tabControl.ResumeLayout()
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbCrLf + Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
End Class
