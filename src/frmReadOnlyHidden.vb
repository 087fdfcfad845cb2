' Shows a radio's read-only details (firmware, frequency limits, manufacture date, serial and ID
' numbers) and lets the user edit two hidden fields: the programmer initials and the password. The
' Load handler sets tooltips and calls ViewROHData, which fills the form through LoadROHData. Done
' writes both text boxes back to RadioData.Hidden through CommitROHData and then disposes the
' form. Both text boxes share MyLength and OldValue across their Enter, KeyDown, KeyPress and
' Leave handlers.
Option Strict Off
Option Explicit On

Friend Class frmReadOnlyHidden
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the form, fills the data labels through LoadROHData, and then sets the title, model
    ''' and customer ID labels.
    ''' </summary>
    Public Sub ViewROHData()
        Me.Show()
        LoadROHData()

        Me.Text = " Radio Information"
        Me.lblModel.Text = "Model:  " & ModelDescription
        Me.lblCustID.Text = "Customer ID:  " & RadioData.UserPrefs.EECust

    End Sub

    Private Function CommitROHData() As Boolean
        ' An error on either assignment jumps to L0 and returns False. If the second assignment
        ' fails, the password is already saved.
        On Error GoTo L0
        RadioData.Hidden.Password = Trim$(Me.rtbPw.Text) ' Save the new password
        RadioData.Hidden.FINGER = Trim$(Me.rtbFinger.Text)
        CurrFingerCode = RadioData.Hidden.FINGER
        Return True
L0:
        Return False

    End Function

    Private Function LoadROHData() As Boolean

        lblFWRev.Text = "Firmware Version:  " & FormatNumber(fwrev, 2)
        ' The second firmware label shows only for a digital board on an NXDN or DMR model. NXDN
        ' is checked first, and both read NXDN_DMR_fwrev.
        If NXDN_model And DigitalBoard Then
            lblNXDN_FWRev.Visible = True
            lblNXDN_FWRev.Text = "NXDN Firmware Version:  " & NXDN_DMR_fwrev
        ElseIf DMR_model And DigitalBoard Then
            lblNXDN_FWRev.Visible = True
            lblNXDN_FWRev.Text = "DMR Firmware Version:  " & NXDN_DMR_fwrev
        Else
            lblNXDN_FWRev.Visible = False
        End If

        lblMaxFreq.Text = "Maximum Frequency:  " & freqToStr( _
                RadioData.ReadOnlys.RADFRQH) & " MHz"
        lblMinFreq.Text = "Minimum Frequency:  " & freqToStr( _
                RadioData.ReadOnlys.RADFRQL) & " MHz"

        ' The year is padded to two digits and prefixed with 20. For example, EEDOMYR 7 gives 2007
        ' and 15 gives 2015.
        lblEEDOM.Text = "Date of Manufacture:  " & _
           "20" & Strings.Right("0" & RadioData.ReadOnlys.EEDOMYR, 2) & _
                        " week " & RadioData.ReadOnlys.EEDOMWK

        lblAlignFreq.Text = "Alignment Frequency:  " & freqToStr( _
                RadioData.ReadOnlys.ALGNFREQ) & " MHz"

        lblSERIALN.Text = "Case Serial Number:  " & _
                                            RadioData.ReadOnlys.SERIALN

        ' The ID is the first two characters of FCC_ID followed by characters 3 to 8. The non-CAN
        ' form puts a hyphen between the two parts.
        If CAN Then
            lblFCCID.Text = "IC ID:  1084A-RIT" & _
               Strings.Left(RadioData.ReadOnlys.FCC_ID, 2) & Mid(RadioData.ReadOnlys.FCC_ID, 3, 6)
        Else
            lblFCCID.Text = "FCC ID:  AIERIT" & _
               Strings.Left(RadioData.ReadOnlys.FCC_ID, 2) & "-" & Mid(RadioData.ReadOnlys.FCC_ID, 3, 6)
        End If

        rtbFinger.Text = RadioData.Hidden.FINGER

        Try
            ' EEDLFW is a day count added to the whole-day OLE Automation value of FrmtBasedate.
            ' If the conversion throws, a not-available message is shown instead.
            lblDLFW.Text = Date.FromOADate(RadioData.Hidden.EEDLFW + CLng(FrmtBasedate.ToOADate))
        Catch ex As Exception
            lblDLFW.Text = "Date Last Re-Programmed: Not Available"
        End Try

        ' The stored password is shown only when it equals LastPW. Otherwise the box starts empty,
        ' and Done saves whatever the box then holds.
        If RadioData.Hidden.Password = LastPW Then rtbPw.Text = RadioData.Hidden.Password Else rtbPw.Text = ""
        Return True

    End Function

    Private Sub cmdDone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDone.Click
        ' The form is disposed whether or not the save succeeded.
        If Not CommitROHData() Then _
                MsgBox("Error saving form data...", MsgBoxStyle.Critical, "Form System Error")
        ' Close this window

        Me.Dispose()

    End Sub
    Private Sub frmReadOnlyHidden_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmReadOnlyHidden_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim UserHelp As String
        UserHelp = "The initials of the person that programmed the radio can be entered in this field."
        ToolTip1.SetToolTip(rtbFinger, UserHelp)
        UserHelp = "Sets the password for future reading of the radio. (9 character maximum)."
        ToolTip1.SetToolTip(rtbPw, UserHelp)
        ViewROHData()
    End Sub

    Private Sub rtb_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbFinger.Enter, rtbPw.Enter
        ' Saves the box's MaxLength and text on entry so that Escape and Leave can restore them.
        MyLength = sender.MaxLength
        OldValue = sender.Text
    End Sub

    Private Sub rtb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtbFinger.KeyDown, rtbPw.KeyDown
        MyLength = sender.MaxLength
        If e.KeyCode = Keys.Enter Then
            ' Capping MaxLength at the current length keeps the Enter keystroke from adding a line
            ' break. The IRCR branch of KeyPress restores the cap.
            sender.MaxLength = sender.TextLength

        End If
    End Sub

    Private Sub rtb_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbFinger.KeyPress, rtbPw.KeyPress
        Select Case e.KeyChar
            Case IRCESC
                sender.text = OldValue
            ' Swallows the character, empties a box that holds only a line break, restores
            ' MaxLength, and runs the Leave logic to record the new OldValue.
            Case IRCR
                e.Handled = True
                If sender.text = vbCr Or sender.text = vbLf Then sender.text = ""
                e.KeyChar = Chr(0)
                sender.MaxLength = MyLength
                rtb_Leave(sender, New System.EventArgs)
                OldValue = sender.text
            Case IRCBKSP
        End Select
    End Sub

    Private Sub rtb_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbFinger.Leave, rtbPw.Leave
        ' When MyLength is zero, MaxLength is left unchanged.
        If MyLength Then sender.MaxLength = MyLength
        OldValue = sender.text
    End Sub

    Private Sub frmReadOnlyHidden_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' KeyPreview lets the form see these keys first: F1 for help, and Alt+F4.
        If e.KeyValue = Keys.F1 Then
            ' F1 runs frmMain's help menu. The NXDN item is used for NXDN models unless MURS is
            ' set; every other case uses the Q series item.
            If MURS Then
                frmMain.tsmQ_Series.PerformClick()
            ElseIf NXDN_model Then

                frmMain.tsmNXDN_Series.PerformClick()
            Else
                'Generic help for unknown radio
                frmMain.tsmQ_Series.PerformClick()

            End If
        ElseIf e.Alt = True And e.KeyCode = Keys.F4 Then
            Me.Close()
        End If

    End Sub

End Class
