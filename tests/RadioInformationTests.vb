' The jobs of the main window and the Radio Information dialog, driven as a user drives them.
Public Class RadioInformationTests

    ''' <summary>
    ''' Drives the main window and the Radio Information dialog through menu clicks and, via
    ''' reflection, their protected On... event methods. All tests share the module's globals
    ''' (RadioData, the model flags, LastPW, CurrFingerCode) and the forms' default instances, so
    ''' each test sets the globals it needs and then calls ViewROHData again. The first test is the
    ''' only one that reads a radio: it writes a memory file, points CYNEVIK_RADIO at it and answers
    ''' the password prompt with a timer.
    ''' </summary>
    Private Shared ReadOnly Main As frmMain = CYNEVIK.My.MyProject.Forms.frmMain

    ' Raises a control's event as Windows Forms does, through its protected On... method.
    Private Shared Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        ' GetMethod with NonPublic and Instance finds a protected method such as OnKeyPress on the
        ' control's runtime type, and invoking it runs the attached handlers. If no such method
        ' exists, GetMethod returns Nothing and the call throws.
        target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, New Object() {e})
    End Sub

    Private Shared Function OpenRadioInformation() As frmReadOnlyHidden
        ' The menu click runs ViewROHData on the dialog's default instance. That same instance is
        ' returned, so its labels hold what ViewROHData just filled in.
        Main.tsmRadioInfo.PerformClick()
        Return CYNEVIK.My.MyProject.Forms.frmReadOnlyHidden
    End Function

    <Fact>
    Public Sub ReadRadioThenRadioInformationShowsWhatWasRead()
        Dim memory As String = IO.Path.GetTempFileName()
        ' freqToStr divides Hz by 1,000,000: 174000000 gives 174.00000, and 155012500 gives
        ' 155.01250. EEDOMYR 7 is expected back as 2007. EEDLFW 10 days after FrmtBasedate
        ' (1/1/2000) is 1/11/2000, as asserted below.
        IO.File.WriteAllLines(memory, {"ModelDescription=VHF 136-174", "EECust=C7", "RADFRQH=174000000",
            "RADFRQL=136000000", "ALGNFREQ=155012500", "EEDOMYR=7", "EEDOMWK=31", "FCC_ID=12AB3456",
            "EEDLFW=10", "CAN=False", "Password=SECRET"})
        Environment.SetEnvironmentVariable("CYNEVIK_RADIO", memory)
        ' The password box opens over the forms that are open now: type the password in it, then OK.
        Dim opened As Integer = Application.OpenForms.Count
        ' InputBox is modal, so the click further down blocks until the box closes. The timer
        ' still ticks inside the modal loop. It waits until a form appears beyond those already
        ' open, stops so that it answers only once, types SECRET into the focused control and
        ' presses the box's accept button.
        Dim user As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler user.Tick, Sub()
                                  If Application.OpenForms.Count = opened Then Return
                                  user.Stop()
                                  Dim box As Form = Application.OpenForms(opened)
                                  box.ActiveControl.Text = "SECRET"
                                  box.AcceptButton.PerformClick()
                              End Sub
        ' The password read from the file is not empty, so the prompt opens. LastPW becomes
        ' SECRET, which matches, and that is why rtbPw shows it.
        Main.tsmReadRadio.PerformClick()

        Dim dialog As frmReadOnlyHidden = OpenRadioInformation()
        Assert.Equal("Model:  VHF 136-174", dialog.lblModel.Text)
        Assert.Equal("Customer ID:  C7", dialog.lblCustID.Text)
        Assert.Equal("Maximum Frequency:  174.00000 MHz", dialog.lblMaxFreq.Text)
        Assert.Equal("Minimum Frequency:  136.00000 MHz", dialog.lblMinFreq.Text)
        Assert.Equal("Alignment Frequency:  155.01250 MHz", dialog.lblAlignFreq.Text)
        Assert.Equal("Date of Manufacture:  2007 week 31", dialog.lblEEDOM.Text)
        Assert.Equal("FCC ID:  AIERIT12-AB3456", dialog.lblFCCID.Text)
        ' CStr uses the current culture's date format, so the assertion holds in any locale.
        Assert.Equal(CStr(#1/11/2000#), dialog.lblDLFW.Text)
        Assert.Equal("SECRET", dialog.rtbPw.Text)
        Assert.NotEqual("", dialog.ToolTip1.GetToolTip(dialog.rtbFinger))
        dialog.Close()
    End Sub

    <Fact>
    Public Sub RadioInformationBranches()
        Dim dialog As frmReadOnlyHidden = OpenRadioInformation()
        ' The NXDN or DMR firmware line shows only with a digital board
        NXDN_DMR_fwrev = "1.5" : DigitalBoard = True : NXDN_model = True : DMR_model = False
        dialog.ViewROHData()
        Assert.True(dialog.lblNXDN_FWRev.Visible)
        Assert.Equal("NXDN Firmware Version:  1.5", dialog.lblNXDN_FWRev.Text)
        NXDN_model = False : DMR_model = True
        dialog.ViewROHData()
        Assert.Equal("DMR Firmware Version:  1.5", dialog.lblNXDN_FWRev.Text)
        DigitalBoard = False
        dialog.ViewROHData()
        Assert.False(dialog.lblNXDN_FWRev.Visible)
        ' A Canadian model shows its IC ID; a day count past any date shows no date; a password that
        ' does not match the one typed when reading stays hidden.
        CAN = True : RadioData.ReadOnlys.FCC_ID = "12AB3456"
        ' 4294967295 days after 2000 lies past the largest Date, so the dialog shows no date.
        RadioData.Hidden.EEDLFW = 4294967295L
        ' LastPW differs from the stored password, so rtbPw is left empty.
        RadioData.Hidden.Password = "SECRET" : LastPW = "GUESS"
        dialog.ViewROHData()
        Assert.Equal("IC ID:  1084A-RIT12AB3456", dialog.lblFCCID.Text)
        Assert.Equal("Date Last Re-Programmed: Not Available", dialog.lblDLFW.Text)
        Assert.Equal("", dialog.rtbPw.Text)
        dialog.Close()
    End Sub

    <Fact>
    Public Sub OkSavesFingerCodeAndPassword()
        Dim dialog As frmReadOnlyHidden = OpenRadioInformation()
        ' The surrounding spaces are there to show that OK trims them before saving. Reopening the
        ' dialog then shows the saved finger code.
        dialog.rtbFinger.Text = "AB "
        dialog.rtbPw.Text = " pw1 "
        dialog.cmdDone.PerformClick()
        Assert.Equal("AB", RadioData.Hidden.FINGER)
        Assert.Equal("pw1", RadioData.Hidden.Password)
        Assert.Equal("AB", CurrFingerCode)
        Assert.True(dialog.IsDisposed)
        dialog = OpenRadioInformation()
        Assert.Equal("AB", dialog.rtbFinger.Text)
        dialog.Close()
    End Sub

    <Fact>
    Public Sub EscRestoresFieldAndEnterEndsEntry()
        Dim dialog As frmReadOnlyHidden = OpenRadioInformation()
        Dim field As RichTextBox = dialog.rtbFinger
        field.Text = "XY"
        ' Entering the field records XY. Esc then brings it back after the text was changed to Q.
        Raise(field, "OnEnter", EventArgs.Empty)
        field.Text = "Q"
        Raise(field, "OnKeyPress", New KeyPressEventArgs(Chr(27)))
        Assert.Equal("XY", field.Text)
        Raise(field, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Dim enter As New KeyPressEventArgs(Chr(13))
        ' Enter is consumed (Handled) and leaves the text as it was.
        Raise(field, "OnKeyPress", enter)
        Assert.True(enter.Handled)
        Assert.Equal("XY", field.Text)
        Assert.Equal(3, field.MaxLength)
        dialog.Close()
    End Sub

    <Fact>
    Public Sub F1ShowsTheSeriesHelpAndAltF4Closes()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", "true") ' a help viewer that shows nothing
        Dim shown As String = ""
        ' These handlers record which series menu item F1 clicks: N for NXDN, Q for Q.
        Dim q As EventHandler = Sub() shown &= "Q"
        Dim nxdn As EventHandler = Sub() shown &= "N"
        AddHandler Main.tsmQ_Series.Click, q
        AddHandler Main.tsmNXDN_Series.Click, nxdn
        Dim dialog As frmReadOnlyHidden = OpenRadioInformation()
        MURS = False : NXDN_model = True
        Raise(dialog, "OnKeyDown", New KeyEventArgs(Keys.F1))
        MURS = True
        Raise(dialog, "OnKeyDown", New KeyEventArgs(Keys.F1))
        MURS = False : NXDN_model = False
        Raise(dialog, "OnKeyDown", New KeyEventArgs(Keys.F1))
        RemoveHandler Main.tsmQ_Series.Click, q
        RemoveHandler Main.tsmNXDN_Series.Click, nxdn
        ' NXDN_model alone gives N. MURS gives Q even with NXDN_model set. Neither flag gives Q.
        Assert.Equal("NQQ", shown)
        Raise(dialog, "OnKeyDown", New KeyEventArgs(Keys.Alt Or Keys.F4))
        Assert.True(dialog.IsDisposed)
    End Sub

End Class
