Module modMain

    ' The radio's memory as it was read. Frequencies are kept in Hz.
    Public Class ReadOnlyData
        Public RADFRQH As Long, RADFRQL As Long, ALGNFREQ As Long
        Public EEDOMYR As Integer, EEDOMWK As Integer ' year and week of manufacture
        Public SERIALN As String
        Public FCC_ID As String ' 8 characters: 2, then 6
    End Class

    Public Class HiddenData
        Public Password As String ' up to 9 characters
        Public FINGER As String ' initials, up to 3
        Public EEDLFW As Long ' days since FrmtBasedate
    End Class

    Public Class UserPrefData
        Public EECust As String ' customer ID
    End Class

    Public Class RadioMemory
        Public ReadOnlys As New ReadOnlyData
        Public Hidden As New HiddenData
        Public UserPrefs As New UserPrefData
    End Class

    Public RadioData As New RadioMemory
    Public ModelDescription As String, fwrev As Double, NXDN_DMR_fwrev As String
    Public NXDN_model As Boolean, DMR_model As Boolean, DigitalBoard As Boolean, CAN As Boolean, MURS As Boolean
    Public CurrFingerCode As String
    Public LastPW As String ' the password typed when the radio was read
    Public Const FrmtBasedate As Date = #1/1/2000#

    ' State of the text field handlers and the characters they compare with
    Public MyLength As Integer, OldValue As String
    Public Const IRCESC As Char = Chr(27), IRCR As Char = Chr(13), IRCBKSP As Char = Chr(8)

    ' A frequency in Hz as MHz text
    Public Function freqToStr(ByVal freq As Long) As String
        Return Format(freq / 1000000, "0.00000")
    End Function

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(frmMain)
    End Sub

End Module
