''' <summary>
''' ISO_To_USB and ISO_To_USB_Burn, with a folder standing for the USB stick (Mono lists no
''' removable drive) and the stand-ins of stubs/ (WMI, diskpart, xcopy; stubs/bin on PATH).
''' </summary>
Public Class UsbTests
    Inherits UiTest

    ''' <summary>
    ''' Items are added by hand, so any drive string can be chosen, even one that does not exist.
    ''' </summary>
    Private Function ChooseDrive(drive As String) As ISO_To_USB
        Ui(Sub() Forms.ISO_To_USB.Show())
        Dim usb As ISO_To_USB = Shown(Of ISO_To_USB)()
        Ui(Sub()
               usb.CB1.Items.Add(drive)
               usb.CB1.SelectedItem = drive
           End Sub)
        Return usb
    End Function

    ''' <summary>Chooses the drive, starts ISO_To_USB_Burn and confirms the chosen drive.</summary>
    Private Function StartBurn(drive As String) As ISO_To_USB_Burn
        Dim usb As ISO_To_USB = ChooseDrive(drive)
        ' Post, because the click opens a modal box that Answer closes with OK on this thread.
        Post(Sub() usb.Button1.PerformClick())
        Assert.Equal("Status", Answer(DialogResult.OK))
        Return Shown(Of ISO_To_USB_Burn)()
    End Function

    ''' <summary>A folder named like a drive (E:) stands for the stick, with a file of its own.</summary>
    Private Function Stick() As String
        ' Creates Folder/E:/alt and returns Folder/E:, so the drive holds a subfolder and a file
        ' that formatting must remove.
        Dim drive As String = Directory.CreateDirectory(Path.Combine(Folder, "E:", "alt")).Parent.FullName
        File.WriteAllText(Path.Combine(drive, "alt.txt"), "alt")
        Return drive
    End Function

    <Fact>
    Public Sub StartIsEnabledOnlyOnceADriveIsChosen()
        Ui(Sub() Forms.ISO_To_USB.Show())
        Assert.False(Ui(Function() Forms.ISO_To_USB.Button1.Enabled))
        ' ChooseDrive selects E:\ first, so Button1 must be enabled by then.
        Assert.True(Ui(Function() ChooseDrive("E:\").Button1.Enabled))
    End Sub

    <Fact>
    Public Sub WatcherEventDropsADriveThatIsNoLongerAttached()
        Dim usb As ISO_To_USB = ChooseDrive("Q:\")
        ' Raises the watcher's event as WMI does when a device is pulled out.
        Dim watcher As Object = GetType(ISO_To_USB).GetField("_USBWatcher", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(usb)
        ' Visual Basic keeps an event's handlers in a hidden field named after the event plus
        ' Event; invoking that delegate raises EventArrived.
        Dim arrived As [Delegate] = watcher.GetType().GetField("EventArrivedEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(watcher)
        ' Runs on the UI thread, because the form's handler changes CB1.
        Ui(Sub() arrived.DynamicInvoke(watcher, New Management.EventArrivedEventArgs()))
        ' Q:\ does not exist, so after the event CB1 must be empty.
        Assert.Empty(Ui(Function() usb.CB1.Items.Cast(Of String)().ToList()))
    End Sub

    <Fact>
    Public Sub BurnFormatsTheChosenDriveAndCopiesTheImageOntoIt()
        Dim drive As String = Stick()
        Directory.CreateDirectory(Path.Combine(Folder, "ESD"))
        File.WriteAllText(Path.Combine(Folder, "ESD", "Win10_22H2_German_x64.iso"), "Abbild")
        ' User.ini names the image by the relative path that the burn form copies from.
        INIDatei.WritePrivateProfileString("User", "Image", ".\ESD\Win10_22H2_German_x64.iso", ".\User.ini")
        Dim burn As ISO_To_USB_Burn = StartBurn(drive)
        WaitFor(Function() burn.lblSpeed.Text = "Windows erfolgreich auf USB-Stick installiert.")
        ' Only the copied image remains, so formatting removed the alt folder and alt.txt before
        ' the copy.
        Assert.Equal({"Win10_22H2_German_x64.iso"}, Directory.GetFileSystemEntries(drive).Select(AddressOf Path.GetFileName))
        Assert.Equal("Abbild", File.ReadAllText(Path.Combine(drive, "Win10_22H2_German_x64.iso")))
    End Sub

    <Fact>
    Public Sub ImageFolderWithMoreFilesThanTheBarEndsInSuccess()
        Dim image As String = Directory.CreateDirectory(Path.Combine(Folder, "ESD", "Abbild")).FullName
        ' 150 files, more than the bar has steps, must still end in success with PB1 at 100.
        For i As Integer = 1 To 150
            File.WriteAllText(Path.Combine(image, i & ".txt"), "")
        Next
        INIDatei.WritePrivateProfileString("User", "Image", ".\ESD\Abbild", ".\User.ini")
        Dim burn As ISO_To_USB_Burn = StartBurn(Stick())
        WaitFor(Function() burn.lblSpeed.Text = "Windows erfolgreich auf USB-Stick installiert.")
        Assert.Equal(100, Ui(Function() burn.PB1.Value))
    End Sub

    <Fact>
    Public Sub MissingImageEndsInTheCopyError()
        INIDatei.WritePrivateProfileString("User", "Image", ".\ESD\Win10_22H2_German_x64.iso", ".\User.ini")
        Dim burn As ISO_To_USB_Burn = StartBurn(Stick())
        ' No image file exists, so the copy fails and a Fehler box appears while the label still
        ' shows the install step.
        Assert.Equal("Fehler", Answer(DialogResult.OK))
        Assert.Equal("Windows wird installiert ...", Ui(Function() burn.lblSpeed.Text))
        Assert.False(Ui(Function() burn.Loader.Visible))
    End Sub

    <Fact>
    Public Sub DriveThatDoesNotExistEndsInTheFormatError()
        ' Q:\ does not exist, so the run fails at the formatting step.
        Dim burn As ISO_To_USB_Burn = StartBurn("Q:\")
        Assert.Equal("Fehler", Answer(DialogResult.OK))
        Assert.Equal("USB wird Formatiert (Q:\) ...", Ui(Function() burn.lblSpeed.Text))
        Assert.False(Ui(Function() burn.Loader.Visible))
        ' Waits 2.5 seconds so that any late work would have had time to write; the test folder
        ' must still be empty afterwards.
        Threading.Thread.Sleep(2500)
        Assert.Empty(Directory.GetFileSystemEntries(Folder))
    End Sub

End Class
