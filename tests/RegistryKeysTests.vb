Imports Microsoft.Win32
Imports Xunit

' Each test starts the form as the program does: New RegistryKeys, then Show, which runs Load.
' The test command gives this process its own empty user and machine registry.
Public Class RegistryKeysTests

    ''' <summary>
    ''' Deleted at the start of each Access test so that every test builds its own Office tree from
    ''' nothing.
    ''' </summary>
    Private Const OfficeKey As String = "SOFTWARE\Microsoft\Office"
    ' Written as the form writes it, trailing backslash included: Mono caches a key by the path text.
    Private Const BrowserKey As String = "SOFTWARE\WOW6432Node\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION\"

    ''' <summary>
    ''' Load is where the form reads and writes the registry, so a test can check registry keys and
    ''' controls as soon as this returns.
    ''' </summary>
    Private Shared Function StartForm() As RegistryKeys
        Dim form As New RegistryKeys
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Looks the control up by name among the form's direct children and casts it, so a renamed or
    ''' nested check box makes the test fail here.
    ''' </summary>
    Private Shared Function IsChecked(form As Form, name As String) As Boolean
        Return CType(form.Controls(name), CheckBox).Checked
    End Function

    ''' <summary>
    ''' The label sits inside the status strip's Items, not in the form's Controls, so it is reached
    ''' in two steps.
    ''' </summary>
    Private Shared Function Status(form As Form) As String
        Return CType(form.Controls("StatusStrip1"), StatusStrip).Items("ToolStripStatusLabel1").Text
    End Function

    ''' <summary>
    ''' Ends in a backslash so callers can append a subkey name directly, for example
    ''' Locations("16.0") &amp; "Location2".
    ''' </summary>
    Private Shared Function Locations(version As String) As String
        Return OfficeKey & "\" & version & "\Access\Security\Trusted Locations\"
    End Function

    <Fact>
    Public Sub EmptyRegistryGetsLocation0ForEachAccessVersion()
        ' Passing False makes the delete succeed even when the key is absent, as it is on the
        ' first run.
        Registry.CurrentUser.DeleteSubKeyTree(OfficeKey, False)
        Using form = StartForm()
            For Each version In {"14.0", "15.0", "16.0"}
                Dim key = Registry.CurrentUser.OpenSubKey(Locations(version) & "Location0")
                Assert.Equal(Application.StartupPath, key.GetValue("Path"))
                Assert.Equal(1, CInt(key.GetValue("AllowSubFolders")))
                Assert.Equal("Added by SOLTEZO App", key.GetValue("Description"))
                ' Compares against today's date as text in the current culture, so the form must
                ' store the date in that same form.
                Assert.Equal(Now.Date().ToString(), key.GetValue("Date"))
            Next
            Assert.True(IsChecked(form, "chkMSA2010"))
            Assert.True(IsChecked(form, "chkMSA2013"))
            Assert.True(IsChecked(form, "chkMSA2016"))
        End Using
    End Sub

    <Fact>
    Public Sub ExistingPathIsNotAddedAgainAndOtherPathsAreCounted()
        Registry.CurrentUser.DeleteSubKeyTree(OfficeKey, False)
        ' A subkey whose name is not "LocationN" but holds the startup path still counts as
        ' existing, so no second entry may appear under 15.0.
        Registry.CurrentUser.CreateSubKey(Locations("15.0") & "Mine").SetValue("Path", Application.StartupPath)
        ' Two other entries under 16.0 mean two subkeys, so the new location is expected under the
        ' name Location2.
        Registry.CurrentUser.CreateSubKey(Locations("16.0") & "Location0").SetValue("Path", "/other/a")
        Registry.CurrentUser.CreateSubKey(Locations("16.0") & "Location1").SetValue("Path", "/other/b")
        Using form = StartForm()
            Assert.Single(Registry.CurrentUser.OpenSubKey(Locations("15.0")).GetSubKeyNames())
            Assert.True(IsChecked(form, "chkMSA2013"))
            Assert.Equal(Application.StartupPath, Registry.CurrentUser.OpenSubKey(Locations("16.0") & "Location2").GetValue("Path"))
            Assert.Equal("/other/a", Registry.CurrentUser.OpenSubKey(Locations("16.0") & "Location0").GetValue("Path"))
            Assert.Equal("/other/b", Registry.CurrentUser.OpenSubKey(Locations("16.0") & "Location1").GetValue("Path"))
            Assert.True(IsChecked(form, "chkMSA2016"))
        End Using
    End Sub

    <Fact>
    Public Sub GapInLocationNumbersKeepsTheLocationThatHasTheCountAsName()
        ' With Location0 and Location2 present, the count is 2 and would point at the name already
        ' in use by Location2.
        Registry.CurrentUser.DeleteSubKeyTree(OfficeKey, False)
        For Each version In {"14.0", "15.0", "16.0"}
            Registry.CurrentUser.CreateSubKey(Locations(version) & "Location0").SetValue("Path", "/other/a")
            Registry.CurrentUser.CreateSubKey(Locations(version) & "Location2").SetValue("Path", "/other/c")
        Next
        Using form = StartForm()
            For Each version In {"14.0", "15.0", "16.0"}
                Dim key = Registry.CurrentUser.OpenSubKey(Locations(version))
                Assert.Equal("/other/c", key.OpenSubKey("Location2").GetValue("Path"))
                ' Exactly one subkey may hold the startup path, whatever name the form chose to
                ' avoid replacing /other/c.
                Assert.Single(key.GetSubKeyNames(), Function(name) Application.StartupPath.Equals(key.OpenSubKey(name).GetValue("Path")))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub BrowserEmulationValueIsAddedOnlyToAnExistingKeyWithoutIt()
        ' The Finally removes the browser key, even after a failed assert, so the machine registry
        ' is empty again for other tests.
        Try
            Using form = StartForm()
                Assert.False(IsChecked(form, "chkMSWBC"))
                Assert.Equal("Web Browser Registry not found", Status(form))
            End Using
            ' The key is created empty and closed, so the form must open it itself and add the
            ' value.
            Registry.LocalMachine.CreateSubKey(BrowserKey).Close()
            Using form = StartForm()
                Dim key = Registry.LocalMachine.OpenSubKey(BrowserKey, True)
                Assert.Equal(9000, CInt(key.GetValue("MSACCESS.exe")))
                Assert.Equal(RegistryValueKind.DWord, key.GetValueKind("MSACCESS.exe"))
                Assert.True(IsChecked(form, "chkMSWBC"))
                Assert.Equal("Web Browser Registry Added.", Status(form))
                ' Setting a different value proves that the third run leaves an existing value
                ' unchanged.
                key.SetValue("MSACCESS.exe", 11001, RegistryValueKind.DWord)
                key.Close()
            End Using
            Using form = StartForm()
                Assert.Equal(11001, CInt(Registry.LocalMachine.OpenSubKey(BrowserKey).GetValue("MSACCESS.exe")))
                Assert.True(IsChecked(form, "chkMSWBC"))
                Assert.Equal("Web Browser Registry Already found.", Status(form))
            End Using
        Finally
            Registry.LocalMachine.DeleteSubKeyTree(BrowserKey, False)
        End Try
    End Sub

    <Fact>
    Public Sub OkCloseEndsTheForm()
        Dim form = StartForm()
        ' Closing a form shown without ShowDialog also disposes it, which IsDisposed confirms.
        CType(form.Controls("Button1"), Button).PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

End Class
