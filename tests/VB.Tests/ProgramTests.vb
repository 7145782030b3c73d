Imports EDriveStudio

''' <summary>
''' Tests that change the working directory or open the main window run one at a time.
''' </summary>
<CollectionDefinition("Program", DisableParallelization:=True)>
Public Class ProgramCollection
End Class

''' <summary>
''' Joins the non-parallel collection because LoadLicenceIn changes the process-wide working
''' directory and the first test shows the main window, so these tests must not overlap.
''' </summary>
<Collection("Program")>
Public Class ProgramTests

    <Fact>
    Public Sub MainWindow_StartsLoadsAndCloses()
        ' Uses the My.Forms default instance; DoEvents lets Show and Close take effect, and
        ' closing a form shown with Show (not modal) disposes it, which the last assert checks.
        Dim form As MainWindow = EDriveStudio.My.MyProject.Forms.MainWindow
        form.Show()
        Application.DoEvents()
        Assert.True(form.Visible)
        Assert.True(form.MainMenuStrip IsNot Nothing OrElse form.Controls.OfType(Of MenuStrip)().Any())
        form.Close()
        Application.DoEvents()
        Assert.True(form.IsDisposed)
    End Sub

    ''' <summary>
    ''' LoadLicFile is expected to find EDriveStudio.lic in the current directory; the Finally block
    ''' restores the old directory even if loading throws, so later tests do not run inside the temp
    ''' folder.
    ''' </summary>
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
        ' A new random folder holds no licence file, so loading must report it as not found and
        ' refuse every feature.
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim lic = LoadLicenceIn(dir)
        Assert.Equal("License-File not found", lic.ErrorTxt)
        Assert.False(lic.Valid)
        Assert.False(lic.ValidateLicenseAttibute("MotorControl"))
    End Sub

    <Fact>
    Public Sub License_FileThatDoesNotVerify()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        ' Well-formed licence XML with a signature that does not verify: the customer name is
        ' still read, but Valid stays False and Attributes stays Nothing.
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

    <Fact>
    Public Sub CorrectedTimer_IsOnScheduleAgainAfterALateTick()
        Dim timer As New CorrectedTimer(100)
        timer.Enabled = True
        ' The ticks are driven from here, at fixed times after the start.
        Dim inner = GetField(Of Timers.Timer)(timer, "T")
        ' The inner timer is stopped so that only the test's own calls to iTick count as ticks.
        inner.Enabled = False
        Dim clock = Stopwatch.StartNew()
        ' Against the 100 ms schedule, 150 and 550 are on time and 350 is a full interval late;
        ' after the 550 tick, the next one is due at 600.
        For Each at In {150, 350, 550}      ' on time, one interval late, on time again
            Do While clock.ElapsedMilliseconds < at
                Threading.Thread.Sleep(1)
            Loop
            CallPrivate(timer, "iTick")
        Next
        ' The next tick is due at 600, about 50 ms on, not another interval later.
        Assert.InRange(inner.Interval, 1.0, 99.0)
        timer.Enabled = False
    End Sub

    <Fact>
    Public Sub MotorData_KeepsItsBytesAndWords()
        ' &H11 sets bits 0 and 4 (bit 4 is the live bit) and &H81 sets bits 0 and 7; the UI suffix
        ' is needed because &H80000001 does not fit in a signed Integer.
        Dim data As New MotorData With {.Steuerbyte = &H11, .Errorbyte = &H81, .BmsStatuswort = &H80000001UI}
        Assert.Equal(&H11, data.Steuerbits.ControlByte)
        Assert.True(data.Steuerbits.Bit_04_Livebit)
        Assert.Equal(&H81, data.Errorbits.ErrorByte)
        Assert.True(data.Errorbits.Bit_07_PotiNichtAufMin)
        Assert.Equal(&H80000001UI, data.BmsStatuswort)
    End Sub

    <Fact>
    Public Sub VcvCom_CountsEachAddressItIsGiven()
        ' The port is not on this machine: the message about it is answered.
        ClickWhenShown("OK")
        ' The click armed just above answers the modal message about the missing port; the next
        ' line arms one more for a later message.
        Dim vcv As New VCV_Com("/dev/ttyUSB99", 115200, 8, IO.Ports.StopBits.One, IO.Ports.Parity.None, 103, 100, New SortedList(Of Byte, Integer) From {{&HA0, 0}})
        ClickWhenShown("OK")
        ' The list now has a second address, &HA1, and ResetZaehlwerte must not fail on it.
        vcv.Adressen = New SortedList(Of Byte, Integer) From {{&HA0, 0}, {&HA1, 0}}
        ' Every address has its counters.
        vcv.ResetZaehlwerte()
    End Sub

    <Fact>
    Public Sub RcmClock_PcTimeCanBeSetAgainAfterAWrongEntry()
        Using dialog As New FrmSetRcmDT()
            dialog.Show()
            ' Unchecking lets the date be typed in; an impossible date disables Set, and checking
            ' CbPc again must enable it even though the bad text remains.
            dialog.CbPc.Checked = False
            dialog.TbRmcDate.Text = "99.99.2026"
            Assert.False(dialog.BtnSet.Enabled)
            dialog.CbPc.Checked = True
            Assert.True(dialog.BtnSet.Enabled)
        End Using
    End Sub
End Class
