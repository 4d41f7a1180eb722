''' <summary>
''' Checks Frage1's two buttons and the byte-size and ini-reading helpers that each listed form
''' offers.
''' </summary>
Public Class ScreenTests
    Inherits UiTest

    <Fact>
    Public Sub Frage1UsbStickOpensISOToUSB()
        Ui(Sub() Forms.Frage1.Show())
        Ui(Sub() Forms.Frage1.Button1.PerformClick())
        Assert.NotNull(Shown(Of ISO_To_USB)())
        Assert.Null(Shown(Of Frage1)())
    End Sub

    <Fact>
    Public Sub Frage1ThisPCOpensTheWaitScreenThatWritesBackgroundWorkerIni()
        Ui(Sub() Forms.Frage1.Show())
        Ui(Sub() Forms.Frage1.Button2.PerformClick())
        Assert.NotNull(Shown(Of Backround_Service)())
        ' The file must hold exactly these lines, with OP_config and OP_boot both set to 1.
        Assert.Equal({"[BackgroundWorker]", "OP_config=1", "OP_boot=1"}, File.ReadAllLines(Path.Combine(Folder, "BackgroundWorker.ini")))
    End Sub

    <Fact>
    Public Sub EveryFormFormatsByteCountsAndReadsIniValues()
        File.WriteAllLines(Path.Combine(Folder, "Build.ini"), {"[Build]", "System=10"})
        ' Each form is typed as Object, so the loop reaches ToFuzzyByteString and
        ' INI_ReadValueFromFile on every form through late binding.
        For Each form As Object In Ui(Function() New Form() {New Update_Notes(), New Downloader(), New ISO_To_USB(), New ISO_To_USB_Burn(), New Backround_Service()})
            Assert.Equal("100 bytes", form.ToFuzzyByteString(100))
            ' 1536 / 1024 = 1.5 KB and 5000000 / 1048576 ≈ 4.77 MB, and the invariant culture set
            ' in UiTest makes the decimal separator a dot.
            Assert.Equal("1.5 KB", form.ToFuzzyByteString(1536))
            Assert.Equal("4.77 MB", form.ToFuzzyByteString(5000000))
            Assert.Equal("10", form.INI_ReadValueFromFile("Build", "System", "", ".\Build.ini"))
            Assert.Equal("keine", form.INI_ReadValueFromFile("Build", "Edit", "keine", ".\Build.ini"))
            ' Disposed on the UI thread that created it.
            Ui(Sub() form.Dispose())
        Next
    End Sub

End Class
