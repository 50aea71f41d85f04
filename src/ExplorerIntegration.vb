''' <summary>
''' Provides basic functionalities to open files or locations directly.
''' </summary>
Public Class ExplorerIntegration
    ''' <summary>
    ''' This method opens a file with the assigned default application.
    ''' </summary>
    ''' <param name="filename">The filename of the file to be opened</param>
    Public Shared Sub openFileWithDefaultApplication(filename As String)
        Try
            ' Process.Start with a file name goes through the shell, so the file opens in the
            ' application associated with its type. Any failure, such as a missing file or no
            ' association, is shown to the user and not rethrown.
            System.Diagnostics.Process.Start(filename)
        Catch ex As Exception
            MessageBox.Show(String.Format("An error occured while opening the file: {0}", ex.Message), "File Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' This method selects a file in the windows explorer.
    ''' </summary>
    ''' <param name="filename">The filename of the file to be selected</param>
    Public Shared Sub selectFileInWindowsExplorer(filename As String)
        ' A file that does not exist is ignored without any message.
        If System.IO.File.Exists(filename) Then
            Try
                ' The quotes keep paths with spaces or commas together as one argument. /select
                ' opens the containing folder with the file highlighted.
                System.Diagnostics.Process.Start("explorer.exe", String.Format("/select,""{0}""", filename))
            Catch ex As Exception
                MessageBox.Show(String.Format("An error occured while selecting the file: {0}", ex.Message), "File Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This method opens a path in the windows explorer.
    ''' </summary>
    ''' <param name="path">The path to be opened</param>
    Private Sub openFolderInExplorer(path As String)
        ' A folder that does not exist is ignored without any message.
        If System.IO.Directory.Exists(path) Then
            Try
                System.Diagnostics.Process.Start(path)
            Catch ex As Exception
                MessageBox.Show(String.Format("An error occured while opening the path: {0}", ex.Message), "File Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End If
    End Sub

End Class
