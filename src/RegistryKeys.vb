Imports Microsoft.Win32
Public Class RegistryKeys

    ''' <summary>
    ''' Runs once on start: registers the startup folder for three Access versions in turn, then
    ''' sets the browser value. Each checkbox ends checked only if its entry was found or written.
    ''' </summary>
    Private Sub RegistryKeys_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim startupPathStr As String = Application.StartupPath
        Dim RegistryValue As String = ""
        Dim NumberOfTimesRC As Long = 0
        Dim RegistryPath As String = ""
        Dim LocationFound As Boolean

        RegistryPath = "SOFTWARE\Microsoft\Office\14.0\Access\Security\Trusted Locations\"
        ' Reset for each version so each version numbers its own locations from zero.
        NumberOfTimesRC = 0
        LocationFound = False

        ' Returns Nothing when this Office version has no Trusted Locations key. GetSubKeyNames
        ' then throws inside the Try, and the catch leads to creating Location0 with its whole
        ' parent path.
        Dim appkey As RegistryKey = Registry.CurrentUser.OpenSubKey(RegistryPath, True)
        Dim LocationKey As RegistryKey
        Try

            'Gets the number of times the "Name" keyword appears in the registry
            'This is added on to the "Location" keyword in order to "create"
            'a new key below 14.0.
            Dim subkeys() As String = appkey.GetSubKeyNames
            For Each subkey As String In subkeys
                ' Counts every subkey whatever its name, so after the loop with no match it equals
                ' subkeys.Length.
                NumberOfTimesRC = NumberOfTimesRC + 1
                RegistryValue = ""
                LocationKey = Registry.CurrentUser.OpenSubKey(RegistryPath & subkey, True)

                If Not LocationKey Is Nothing Then

                    Dim testvalue As Object = LocationKey.GetValue("Path")
                    LocationKey.Close()

                    If Not testvalue Is Nothing Then
                        RegistryValue = TryCast(testvalue, String)
                    End If
                End If

                'If the RegistryValue matches the startupPathStr value, we know we 
                'already have the registry key information added and exit the loop
                If startupPathStr = RegistryValue Then
                    chkMSA2010.Checked = True
                    LocationFound = True
                    ' Leaving here keeps LocationFound True, which skips the add step below for
                    ' this version.
                    Exit For
                Else
                    'If the RegistryValue does not match, continue searching
                    'by incrementing the "NumberOfTimesRC" for the next "Name"
                    'keyword
                    LocationFound = False
                    chkMSA2010.Checked = False
                End If
            Next
        Catch ex As Exception
            ' Any failure while reading counts as "not found", so the add step still runs with the
            ' count reached so far.
            LocationFound = False
        End Try

        If LocationFound = False Then
            Try
                'After obtaining "NumberOfTimesRC", add a new key to the registry
                Dim newkey As String = FreeLocationKey(RegistryPath, NumberOfTimesRC)
                ' The suffix starts at the count of subkeys scanned. For example, three existing
                ' subkeys with no match give "Location3".
                Registry.CurrentUser.CreateSubKey(newkey).Close()
                appkey = Registry.CurrentUser.OpenSubKey(newkey, True)

                'For Dword registry values, used RegistryValueKind.DWord
                appkey.SetValue("AllowSubFolders", 1, RegistryValueKind.DWord)
                ' Written as text, so the date is formatted with the current culture.
                appkey.SetValue("Date", Now.Date().ToString(), RegistryValueKind.String)
                appkey.SetValue("Description", "Added by SOLTEZO App", RegistryValueKind.String)
                appkey.SetValue("Path", startupPathStr, RegistryValueKind.String)
                appkey.Close()
                chkMSA2010.Checked = True
            Catch ex As Exception
                chkMSA2010.Checked = False
            End Try

        End If

        RegistryPath = "SOFTWARE\Microsoft\Office\15.0\Access\Security\Trusted Locations\"
        NumberOfTimesRC = 0
        LocationFound = False

        appkey = Registry.CurrentUser.OpenSubKey(RegistryPath, True)

        Try

            'Gets the number of times the "Name" keyword appears in the registry
            'This is added on to the "Location" keyword in order to "create"
            'a new key below 15.0.
            Dim subkeys() As String = appkey.GetSubKeyNames
            For Each subkey As String In subkeys
                NumberOfTimesRC = NumberOfTimesRC + 1
                RegistryValue = ""
                LocationKey = Registry.CurrentUser.OpenSubKey(RegistryPath & subkey, True)

                If Not LocationKey Is Nothing Then

                    Dim testvalue As Object = LocationKey.GetValue("Path")
                    LocationKey.Close()

                    If Not testvalue Is Nothing Then
                        RegistryValue = TryCast(testvalue, String)
                    End If
                End If


                'If the RegistryValue matches the startupPathStr value, we know we 
                'already have the registry key information added and exit the loop
                If startupPathStr = RegistryValue Then
                    chkMSA2013.Checked = True
                    LocationFound = True
                    Exit For
                Else
                    'If the RegistryValue does not match, continue searching
                    'by incrementing the "NumberOfTimesRC" for the next "Name"
                    'keyword
                    LocationFound = False
                    chkMSA2013.Checked = False
                End If
            Next
        Catch ex As Exception
            LocationFound = False
        End Try

        If LocationFound = False Then
            Try
                'After obtaining "NumberOfTimesRC", add a new key to the registry
                Dim newkey As String = FreeLocationKey(RegistryPath, NumberOfTimesRC)
                Registry.CurrentUser.CreateSubKey(newkey).Close()
                appkey = Registry.CurrentUser.OpenSubKey(newkey, True)

                'For Dword registry values, used RegistryValueKind.DWord
                appkey.SetValue("AllowSubFolders", 1, RegistryValueKind.DWord)
                appkey.SetValue("Date", Now.Date().ToString(), RegistryValueKind.String)
                appkey.SetValue("Description", "Added by SOLTEZO App", RegistryValueKind.String)
                appkey.SetValue("Path", startupPathStr, RegistryValueKind.String)
                appkey.Close()
                chkMSA2013.Checked = True
            Catch ex As Exception
                chkMSA2013.Checked = False
            End Try

        End If

        RegistryPath = "SOFTWARE\Microsoft\Office\16.0\Access\Security\Trusted Locations\"
        NumberOfTimesRC = 0
        LocationFound = False

        appkey = Registry.CurrentUser.OpenSubKey(RegistryPath, True)

        Try

            'Gets the number of times the "Name" keyword appears in the registry
            'This is added on to the "Location" keyword in order to "create"
            'a new key below 16.0.
            Dim subkeys() As String = appkey.GetSubKeyNames
            For Each subkey As String In subkeys
                NumberOfTimesRC = NumberOfTimesRC + 1
                RegistryValue = ""
                LocationKey = Registry.CurrentUser.OpenSubKey(RegistryPath & subkey, True)

                If Not LocationKey Is Nothing Then

                    Dim testvalue As Object = LocationKey.GetValue("Path")
                    LocationKey.Close()

                    If Not testvalue Is Nothing Then
                        RegistryValue = TryCast(testvalue, String)
                    End If
                End If


                'If the RegistryValue matches the startupPathStr value, we know we 
                'already have the registry key information added and exit the loop
                If startupPathStr = RegistryValue Then
                    chkMSA2016.Checked = True
                    LocationFound = True
                    Exit For
                Else
                    'If the RegistryValue does not match, continue searching
                    'by incrementing the "NumberOfTimesRC" for the next "Name"
                    'keyword
                    LocationFound = False
                    chkMSA2016.Checked = False
                End If
            Next
        Catch ex As Exception
            LocationFound = False
        End Try

        If LocationFound = False Then
            Try
                'After obtaining "NumberOfTimesRC", add a new key to the registry
                Dim newkey As String = FreeLocationKey(RegistryPath, NumberOfTimesRC)
                Registry.CurrentUser.CreateSubKey(newkey).Close()
                appkey = Registry.CurrentUser.OpenSubKey(newkey, True)

                'For Dword registry values, used RegistryValueKind.DWord
                appkey.SetValue("AllowSubFolders", 1, RegistryValueKind.DWord)
                appkey.SetValue("Date", Now.Date().ToString(), RegistryValueKind.String)
                appkey.SetValue("Description", "Added by SOLTEZO App", RegistryValueKind.String)
                appkey.SetValue("Path", startupPathStr, RegistryValueKind.String)
                appkey.Close()
                chkMSA2016.Checked = True
            Catch ex As Exception
                chkMSA2016.Checked = False
            End Try

        End If

        ' IntPtr.Size is 8 only in a 64-bit process, which then reaches the 32-bit view through
        ' WOW6432Node. A 32-bit process is redirected to that same view, so both branches write
        ' the same place.
        If IntPtr.Size = 8 Then RegistryPath = "SOFTWARE\WOW6432Node\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION\" Else RegistryPath = "SOFTWARE\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION\"
        ' A writable open of a LocalMachine key needs rights to write there. It returns Nothing
        ' when the key is absent, which leads to the "not found" status.
        appkey = Registry.LocalMachine.OpenSubKey(RegistryPath, True)
        ToolStripStatusLabel1.Text = "Web Browser Registry Opened."
        If Not appkey Is Nothing Then
            ToolStripStatusLabel1.Text = "Web Browser has values."

            Dim testvalue As Object = appkey.GetValue("MSACCESS.exe")

            ' An existing value of any kind is kept as it is and never overwritten.
            If Not testvalue Is Nothing Then
                ToolStripStatusLabel1.Text = "Web Browser Registry Already found."
                chkMSWBC.Checked = True
            Else


                Try
                    ToolStripStatusLabel1.Text = "Web Browser Registry Trying to Add."
                    ' Stored as a DWord under the executable's file name, the value name the
                    ' emulation setting is looked up by.
                    appkey.SetValue("MSACCESS.exe", 9000, RegistryValueKind.DWord)
                    chkMSWBC.Checked = True
                    ToolStripStatusLabel1.Text = "Web Browser Registry Added."
                Catch ex As Exception
                    chkMSWBC.Checked = False
                    ToolStripStatusLabel1.Text = "Web Browser Registry:" & ex.Message
                End Try

            End If

        Else
            ToolStripStatusLabel1.Text = "Web Browser Registry not found"
        End If


    End Sub
    ''' <summary>
    ''' Returns RegistryPath &amp; "Location" &amp; the first number from Number on whose key is not there
    ''' yet, so a gap in the numbering never leads to overwriting an existing location.
    ''' </summary>
    Private Function FreeLocationKey(ByVal RegistryPath As String, ByVal Number As Long) As String
        Dim newkey As String = RegistryPath & "Location" & Number.ToString
        Dim takenKey As RegistryKey = Registry.CurrentUser.OpenSubKey(newkey)
        Do Until takenKey Is Nothing
            takenKey.Close()
            Number = Number + 1
            newkey = RegistryPath & "Location" & Number.ToString
            takenKey = Registry.CurrentUser.OpenSubKey(newkey)
        Loop
        Return newkey
    End Function
    ''' <summary>
    ''' Walks subkeys depth first and handles this key's values after its children. Any exception
    ''' ends the walk of that key without a message.
    ''' </summary>
    Sub OutputRegKey(ByVal Key As Microsoft.Win32.RegistryKey)
        Try

            Dim subKeys() As String = Key.GetSubKeyNames

            For Each subKeyName As String In subKeys

                ' Each subkey is disposed as soon as its subtree is done, so only one handle per
                ' depth is open.
                Using subKey As RegistryKey = Key.OpenSubKey(subKeyName)

                    ' Recurse...
                    OutputRegKey(subKey)

                End Using

            Next

            processValueNames(Key)

        Catch ex As Exception

        End Try
    End Sub
    Private Sub processValueNames(ByVal Key As Microsoft.Win32.RegistryKey)

        Dim names() As String = Key.GetValueNames

        ' An empty value list skips the loop.
        If names Is Nothing OrElse names.Length <= 0 Then
        Else
            For Each valueName As String In names

                Dim value As Object = Key.GetValue(valueName)

                If value IsNot Nothing Then

                End If

            Next

        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The form has no control box, so this button is the visible way to close it.
        Application.Exit()
    End Sub

End Class
