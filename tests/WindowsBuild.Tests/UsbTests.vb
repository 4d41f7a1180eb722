''' <summary>
''' ISO_To_USB and ISO_To_USB_Burn, with a folder standing for the USB stick (Mono lists no
''' removable drive) and the stand-ins of stubs/ (WMI, diskpart, xcopy; stubs/bin on PATH).
''' </summary>
Public Class UsbTests
    Inherits UiTest

    Private Function ChooseDrive(drive As String) As ISO_To_USB
        Ui(Sub() Forms.ISO_To_USB.Show())
        Dim usb As ISO_To_USB = Shown(Of ISO_To_USB)()
        Ui(Sub()
               usb.CB1.Items.Add(drive)
               usb.CB1.SelectedItem = drive
           End Sub)
        Return usb
    End Function

    <Fact>
    Public Sub StartIsEnabledOnlyOnceADriveIsChosen()
        Ui(Sub() Forms.ISO_To_USB.Show())
        Assert.False(Ui(Function() Forms.ISO_To_USB.Button1.Enabled))
        Assert.True(Ui(Function() ChooseDrive("E:\").Button1.Enabled))
    End Sub

    <Fact>
    Public Sub BurnFormatsTheChosenDriveAndCopiesTheImage()
        Dim stick As String = Directory.CreateDirectory(Path.Combine(Folder, "stick", "alt")).Parent.FullName
        File.WriteAllText(Path.Combine(stick, "alt.txt"), "alt")
        Directory.CreateDirectory(Path.Combine(Folder, "ESD"))
        File.WriteAllText(Path.Combine(Folder, "ESD", "Win10_22H2_German_x64.iso"), "Abbild")
        INIDatei.WritePrivateProfileString("User", "Image", ".\ESD\Win10_22H2_German_x64.iso", ".\User.ini")
        Dim usb As ISO_To_USB = ChooseDrive(stick)
        Post(Sub() usb.Button1.PerformClick())
        Assert.Equal("Status", Answer(DialogResult.OK))
        Dim burn As ISO_To_USB_Burn = Shown(Of ISO_To_USB_Burn)()
        WaitFor(Function() burn.lblSpeed.Text = "Windows erfolgreich auf USB-Stick installiert.")
        Assert.Empty(Directory.GetFileSystemEntries(stick))
        Assert.Equal("Abbild", File.ReadAllText(Path.Combine(Folder, "H", "Win10_22H2_German_x64.iso")))
    End Sub

    <Fact>
    Public Sub DriveThatDoesNotExistEndsInTheFormatError()
        Dim usb As ISO_To_USB = ChooseDrive("Q:\")
        Post(Sub() usb.Button1.PerformClick())
        Answer(DialogResult.OK)
        Assert.Equal("Fehler", Answer(DialogResult.OK))
        Dim burn As ISO_To_USB_Burn = Shown(Of ISO_To_USB_Burn)()
        Assert.Equal("USB wird Formatiert (Q:\) ...", Ui(Function() burn.lblSpeed.Text))
        Assert.False(Ui(Function() burn.Loader.Visible))
        Threading.Thread.Sleep(2500)
        Assert.False(Directory.Exists(Path.Combine(Folder, "H")))
    End Sub

End Class
