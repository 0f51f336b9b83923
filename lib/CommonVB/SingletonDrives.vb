Imports System.IO

''' <summary>
''' The one shared list of drive root names, in the order and with the filter of the tray
''' program's drive scan: names starting with A or B and CD-ROM drives are left out.
''' </summary>
Public Class SingletonDrives
    Private Shared _instance As SingletonDrives
    Private _names As String() = New String() {}

    Private Sub New()
        doRefresh()
    End Sub

    Public Shared Function GetInstance() As SingletonDrives
        If _instance Is Nothing Then _instance = New SingletonDrives
        Return _instance
    End Function

    Public Sub doRefresh()
        Dim names As New List(Of String)
        For Each driveInfo As DriveInfo In DriveInfo.GetDrives()
            If driveInfo.Name.StartsWith("A") Or driveInfo.Name.StartsWith("B") Then Continue For
            If Not driveInfo.DriveType = DriveType.CDRom Then names.Add(driveInfo.Name)
        Next
        _names = names.ToArray
    End Sub

    Public Function DriveNames() As String()
        Return _names
    End Function
End Class
