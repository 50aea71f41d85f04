''' <summary>
''' Provides general functions used for playing system sounds.
''' </summary>
Public Class SystemSounds
    ''' <summary>
    ''' Declares the ANSI PlaySoundA entry of winmm.dll; the name is passed as a string, the module
    ''' handle as 0, and dwFlags takes SND members joined with Or.
    ''' </summary>
    Private Declare Ansi Function PlaySound Lib "winmm.dll" Alias "PlaySoundA" (ByVal lpszName As String, ByVal hModule As Integer, ByVal dwFlags As Integer) As Integer

    ''' <summary>
    ''' playSound enumeration. 
    ''' </summary>
    Public Enum SND
        ''' <summary>
        ''' Members are bit flags, so callers combine them with Or rather than using one alone.
        ''' </summary>
        SND_SYNC = &H0
        SND_ASYNC = &H1
        SND_NODEFAULT = &H2
        SND_MEMORY = &H4
        SND_LOOP = &H8
        SND_NOSTOP = &H10
        SND_NOWAIT = &H2000
        SND_ALIAS = &H10000
        SND_ALIAS_ID = &H110000
        SND_FILENAME = &H20000
        SND_RESOURCE = &H40004
        SND_PURGE = &H40
        SND_APPLICATION = &H80
    End Enum

    ''' <summary>System event sound play function</summary>
    Public Sub PlaySoundEvent(systemSound As String)
        ' An empty name plays nothing and shows no message.
        If systemSound <> String.Empty Then
            Try
                ' This one bracketed name plays the embedded wave resource instead of going
                ' through the alias lookup.
                If systemSound = "[DeadLine-IT Bell]" Then
                    Sound.PlayWaveResource("ringin.wav")
                Else
                    ' Treats the name as a registry sound alias, such as one returned by
                    ' getSystemSounds, and returns at once without waiting on a busy device; the
                    ' return value is ignored.
                    PlaySound(systemSound, 0, SND.SND_ALIAS Or SND.SND_NOWAIT Or SND.SND_ASYNC)
                End If

            Catch ex As Exception
                MessageBox.Show(String.Format("An error occured while playing the sound: {0}", ex.Message), "Sound play error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Gets the system sounds and event labels from the System Registry
    ''' </summary>
    ''' <returns>returns a list of strings containing the registry entries</returns>
    Public Function getSystemSounds() As List(Of String)
        Dim sounds As New List(Of String)()

        Dim hkcu As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
        Dim hkapp As Microsoft.Win32.RegistryKey = hkcu.OpenSubKey("AppEvents\Schemes\Apps")
        Dim appsnames() As String = hkapp.GetSubKeyNames
        For Each name In appsnames
            Dim result As String = ""
            ' Closes the previous key before reusing the variable, so one subkey handle is open at
            ' a time.
            If hkapp IsNot Nothing Then hkapp.Close()
            hkapp = hkcu.OpenSubKey("AppEvents\Schemes\Apps\" & name)
            Try
                ' A missing default value throws on ToString and is swallowed, leaving result
                ' empty so this app is skipped.
                result = hkapp.GetValue("").ToString
            Catch ex As Exception

            End Try
            If result = "Windows" Then
                ' Each subkey name here is an event name later usable as a PlaySoundEvent alias.
                Dim resultNames As String() = hkapp.GetSubKeyNames
                For Each resultRecord In resultNames
                    If hkapp IsNot Nothing Then hkapp.Close()
                    hkapp = hkcu.OpenSubKey("AppEvents\EventLabels\" & resultRecord)
                    Try
                        sounds.Add(resultRecord)
                    Catch ex As Exception

                    End Try
                Next
            End If
        Next
        If hkapp IsNot Nothing Then hkapp.Close()
        hkcu.Close()
        Return sounds
    End Function
End Class
