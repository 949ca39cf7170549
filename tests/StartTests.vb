''' <summary>
''' Runs the application framework with no arguments, closes the first open form whenever the
''' message loop goes idle, and asserts that the SettingsSaving event fired exactly once.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub SavesSettingsOnceWhenMainWindowCloses()
        Dim saves = 0
        AddHandler My.Settings.SettingsSaving, Sub() saves += 1
        My.Settings.Reload()
        AddHandler Application.Idle, Sub() If Application.OpenForms.Count > 0 Then Application.OpenForms(0).Close()
        Global.My.MyProject.Application.Run(New String() {})
        Assert.Equal(1, saves)
    End Sub
End Class
