''' <summary>
''' Holds a list of strings that code in the same assembly fills and reads through the Friend list
''' field. Clear empties the list, and the first call to Dispose sets list to Nothing, so Clear must
''' not be called after Dispose.
''' </summary>
Public Class clsListForRestoreOrDelete
    Implements IDisposable

    Friend list As List(Of String)

#Region "IDisposable Support"
    Private disposedValue As Boolean = False

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            list = Nothing
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "

    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region
#End Region

    Public Sub New()

        list = New List(Of String)

    End Sub

    Friend Sub Clear()
        list.Clear()
    End Sub


End Class
