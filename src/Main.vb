' Lets the user borrow, clear, return and list licenses by running a command-line license utility
' and reading its results back into the form. On load, the utility's install directory is read
' from the registry into LMPath, and the current borrow setting and two license-file environment
' variables are shown. Each button builds a quoted command from LMPath. Borrow and clear run it
' with Shell and then re-read the registry. Status and early return capture the utility's output
' through GETCMD into ComReturn and parse feature names out of it.
Imports System.IO

Public Class Main
    ''' <summary>
    ''' Holds all standard output from the most recent GETCMD call; the parse loops in both
    ''' feature-listing handlers read it right after that call.
    ''' </summary>
    Dim ComReturn As String
    ''' <summary>
    ''' "flex\lmutil.exe" is appended with no separator, so this value must end with a backslash to
    ''' form a valid path.
    ''' </summary>
    Dim LMPath As String
    Private Sub Main_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        CurrBorrowLbl.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FLEXLM License Manager\Borrow", "LM_BORROW", Nothing)
        LMPath = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Intelligent Manufacturing Software\IMSpexec\Preferences", "HomeDirectory", Nothing)
        ' Len of Nothing is 0, so a missing value falls through to the next registry key, tried in
        ' this order.
        If Len(LMPath) = 0 Then LMPath = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Intelligent Manufacturing Software\IMSpost\Preferences", "HomeDirectory", Nothing)
        If Len(LMPath) = 0 Then LMPath = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Intelligent Manufacturing Software\IMSverify\Preferences", "HomeDirectory", Nothing)
        IMSDIRvalLbl.Text = Environment.GetEnvironmentVariable("IMSDIR_LICENSE_FILE")
        LMvalLbl.Text = Environment.GetEnvironmentVariable("LM_LICENSE_FILE")
    End Sub

    Private Sub ExecuteButton_Click(sender As System.Object, e As System.EventArgs) Handles ExecuteButton.Click
        Dim BorrowNum As String
        Dim BorrowCmd As String
        BorrowNum = DateObj.Text
        BorrowCmd = ControlChars.Quote + LMPath + "flex\lmutil.exe" + ControlChars.Quote + " lmborrow ims " + BorrowNum
        ' Shell waits at most 1000 ms, so the registry read below may run before the utility has
        ' finished.
        Shell(BorrowCmd, AppWinStyle.MaximizedFocus, True, 1000)
        CurrBorrowLbl.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FLEXLM License Manager\Borrow", "LM_BORROW", Nothing)
    End Sub

    Private Sub ClearButton_Click(sender As System.Object, e As System.EventArgs) Handles ClearButton.Click
        Dim ClearCmd As String
        ClearCmd = ControlChars.Quote + LMPath + "flex\lmutil.exe" + ControlChars.Quote + " lmborrow -clear"
        ' Waits with no timeout, so the label refresh below sees the result of the clear.
        Shell(ClearCmd, AppWinStyle.MinimizedNoFocus, True)
        CurrBorrowLbl.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FLEXLM License Manager\Borrow", "LM_BORROW", Nothing)

    End Sub

    Private Sub EarlyReturnButton_Click(sender As System.Object, e As System.EventArgs) Handles EarlyReturnButton.Click
        Dim SelValue As String
        Dim RtnCmd As String
        Dim BegIndx As Integer
        Dim EndIndx As Integer
        Dim fldlgth As Integer
        Dim feature As String
        Dim LicenseFile As String
        Dim FirstChar As Char
        Dim ListCmd As String
        LicenseFile = Environment.GetEnvironmentVariable("IMSDIR_LICENSE_FILE")
        ' Keeps the IMSDIR value only when its third character is a colon; for example "ab:c" is
        ' kept. Otherwise LM_LICENSE_FILE is used.
        If String.Compare(LicenseFile.Substring(2, 1), ":") = 0 Then
        Else
            LicenseFile = Environment.GetEnvironmentVariable("LM_LICENSE_FILE")
        End If
        If FeaturesBox.SelectedIndices.Count > 0 Then
            ' Each pass returns the first selected item and then removes it, so the selection
            ' shrinks until none remain.
            Do While FeaturesBox.SelectedIndices.Count > 0
                SelValue = FeaturesBox.Items.Item(FeaturesBox.SelectedIndices.Item(0))
                RtnCmd = ControlChars.Quote + LMPath + "flex\lmutil.exe" + ControlChars.Quote + " lmborrow -return -c " + LicenseFile + " " + SelValue
                Shell(RtnCmd, AppWinStyle.MinimizedNoFocus, True)
                FeaturesBox.Items.RemoveAt(FeaturesBox.SelectedIndices.Item(0))
            Loop
        End If

        ' Rebuilds the list from fresh status output rather than trusting the removals above.
        FeaturesBox.Items.Clear()
        ' List what features were retrieved and place them in the features checkbox
        ListCmd = ControlChars.Quote + LMPath + "flex\lmutil.exe" + ControlChars.Quote + " lmborrow -status"
        GETCMD(ListCmd)
        EndIndx = 1
        ' InStr is 1-based but Chars and Substring are 0-based. A match at position 1 fails the
        ' loop test and is skipped. A result of 0 (not found) also ends the loop.
        BegIndx = InStr(EndIndx, ComReturn, "IMS ")
        Do While BegIndx > EndIndx
            BegIndx = BegIndx + 3
            FirstChar = ComReturn.Chars(BegIndx)
            Do While FirstChar = " "
                BegIndx = BegIndx + 1
                FirstChar = ComReturn.Chars(BegIndx)
            Loop
            EndIndx = BegIndx + 1
            EndIndx = InStr(EndIndx, ComReturn, " ")
            ' Trace with "x IMS feat y": InStr gives 3, BegIndx becomes 6 ('f' at 0-based 6), the
            ' next space is at 1-based 11, BegIndx becomes 5, length 6, so the item is " feat "
            ' with a space on each side.
            BegIndx = BegIndx - 1
            fldlgth = EndIndx - BegIndx
            feature = ComReturn.Substring(BegIndx, fldlgth)
            FeaturesBox.Items.Add(feature)
            ' Searches onward from the end of the last name, so each later match lies past EndIndx
            ' and keeps the loop going.
            BegIndx = InStr(EndIndx, ComReturn, "IMS ")
        Loop

    End Sub

    Private Sub StatusButton_Click(sender As System.Object, e As System.EventArgs) Handles StatusButton.Click
        Dim ListCmd As String
        Dim feature As String
        Dim FirstChar As Char
        Dim EndIndx As Integer
        Dim BegIndx As Integer
        Dim fldlgth As Integer

        FeaturesBox.Items.Clear()
        ' List what features were retrieved and place them in the features checkbox
        ListCmd = ControlChars.Quote + LMPath + "flex\lmutil.exe" + ControlChars.Quote + " lmborrow -status"
        GETCMD(ListCmd)
        ' Same parse as in the early-return handler, applied to the output of the status command.
        EndIndx = 1
        BegIndx = InStr(EndIndx, ComReturn, "IMS ")
        Do While BegIndx > EndIndx
            BegIndx = BegIndx + 3
            FirstChar = ComReturn.Chars(BegIndx)
            Do While FirstChar = " "
                BegIndx = BegIndx + 1
                FirstChar = ComReturn.Chars(BegIndx)
            Loop
            EndIndx = BegIndx + 1
            EndIndx = InStr(EndIndx, ComReturn, " ")
            BegIndx = BegIndx - 1
            fldlgth = EndIndx - BegIndx
            feature = ComReturn.Substring(BegIndx, fldlgth)
            FeaturesBox.Items.Add(feature)
            BegIndx = InStr(EndIndx, ComReturn, "IMS ")
        Loop

    End Sub

    Private Sub GETCMD(ByVal CMDline As String)
        Dim PP As Process = New Process()
        Dim SR As StreamReader
        Dim SI As StreamWriter
        Dim PI As ProcessStartInfo = New ProcessStartInfo()
        ' Redirect Input and Output streams
        PI.FileName = "cmd"
        ' Standard input is redirected so the command and "exit" can be typed into cmd;
        ' UseShellExecute must be False for redirection.
        PI.RedirectStandardInput = True
        PI.RedirectStandardOutput = True
        PI.UseShellExecute = False
        ' Start cmd and open input and output streams
        PP.StartInfo = PI
        PP.Start()
        SR = PP.StandardOutput
        SI = PP.StandardInput
        ' Feed in the command
        SI.WriteLine(CMDline)
        ' Feed in EXIT to exit cmd.exe
        SI.WriteLine("exit")
        ' Read cmd output
        ComReturn = SR.ReadToEnd()
        ' Close I/O streams
        SI.Close()
        ' The captured text is everything cmd wrote to standard output, not only the utility's
        ' lines. Writing "exit" lets ReadToEnd return. Reading before WaitForExit keeps a full
        ' output buffer from stalling cmd.
        SR.Close()
        ' Wait for cmd to exit and release its process handle
        PP.WaitForExit()
        PP.Close()
    End Sub

End Class
