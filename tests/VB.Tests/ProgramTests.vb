Imports EDriveStudio

''' <summary>
''' Tests that change the working directory or open the main window run one at a time.
''' </summary>
<CollectionDefinition("Program", DisableParallelization:=True)>
Public Class ProgramCollection
End Class

<Collection("Program")>
Public Class ProgramTests

    <Fact>
    Public Sub MainWindow_StartsLoadsAndCloses()
        Dim form As MainWindow = EDriveStudio.My.MyProject.Forms.MainWindow
        form.Show()
        Application.DoEvents()
        Assert.True(form.Visible)
        Assert.True(form.MainMenuStrip IsNot Nothing OrElse form.Controls.OfType(Of MenuStrip)().Any())
        form.Close()
        Application.DoEvents()
        Assert.True(form.IsDisposed)
    End Sub

    Private Shared Function LoadLicenceIn(folder As String) As License
        Dim old = Environment.CurrentDirectory
        Environment.CurrentDirectory = folder
        Try
            Dim lic As New License
            lic.LoadLicFile()
            Return lic
        Finally
            Environment.CurrentDirectory = old
        End Try
    End Function

    <Fact>
    Public Sub License_NoFile()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim lic = LoadLicenceIn(dir)
        Assert.Equal("License-File not found", lic.ErrorTxt)
        Assert.False(lic.Valid)
        Assert.False(lic.ValidateLicenseAttibute("MotorControl"))
    End Sub

    <Fact>
    Public Sub License_FileThatDoesNotVerify()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.WriteAllText(Path.Combine(dir, "EDriveStudio.lic"),
            "<License><Type>Standard</Type><Quantity>1</Quantity><Customer><Name>Test</Name><Email>t@example.org</Email></Customer>" &
            "<ProductFeatures><Feature name=""MotorControl"">Yes</Feature></ProductFeatures><Signature>AAAA</Signature></License>")
        Dim lic = LoadLicenceIn(dir)
        Assert.False(lic.Valid)
        Assert.Null(lic.Attributes)
        Assert.Equal("Test", lic.Name)
        Assert.Contains("signature", lic.ErrorTxt)
        Assert.False(lic.ValidateLicenseAttibute("MotorControl"))
    End Sub
End Class
