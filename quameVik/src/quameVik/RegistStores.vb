Imports System.IO
Imports Microsoft.Win32

Namespace quameVik
''' <summary>
''' The date the trial check (RegistHelper) keeps in a file of the program's documents folder;
''' Date.MinValue while none is kept.
''' </summary>
Public NotInheritable Class RegistDat

    Private Shared ReadOnly Property FilePath As String
        Get
            Return Path.Combine(Welmero.CoreFoundation.Folder.DocumentFolder, "Regist.dat")
        End Get
    End Property

    Public Shared Function GetCreateDate() As Date
        Try
            If File.Exists(FilePath) Then
                Return New Date(Long.Parse(File.ReadAllText(FilePath).Trim()))
            End If
        Catch ex As Exception
        End Try
        Return Date.MinValue
    End Function

    Public Shared Sub SetCreateDate(ByVal value As Date)
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
            File.WriteAllText(FilePath, value.Ticks.ToString())
        Catch ex As Exception
        End Try
    End Sub

End Class

''' <summary>
''' The same date kept in the current user's registry (HKCU\Software\Welmero, value CreateDate);
''' Date.MinValue while none is kept.
''' </summary>
Public NotInheritable Class RegistWin32

    Private Const KeyPath As String = "Software\Welmero"
    Private Const ValueName As String = "CreateDate"

    Public Shared Function GetCreateDate() As Date
        Try
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyPath)
                If key IsNot Nothing Then
                    Dim ticks As Object = key.GetValue(ValueName)
                    If ticks IsNot Nothing Then Return New Date(Long.Parse(ticks.ToString()))
                End If
            End Using
        Catch ex As Exception
        End Try
        Return Date.MinValue
    End Function

    Public Shared Sub SetCreateDate(ByVal value As Date)
        Try
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyPath)
                key.SetValue(ValueName, value.Ticks.ToString())
            End Using
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
