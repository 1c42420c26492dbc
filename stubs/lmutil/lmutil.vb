' Stand-in for the licence utility lmutil, which can't be had here: only the lmborrow calls that
' the program makes. The borrow setting is LM_BORROW under HKCU\Software\FLEXLM License Manager\Borrow.
' The borrowed features are the lines of borrowed.txt beside lmutil.exe, each a feature and the
' licence it was borrowed from, separated by a space; the licensed applications borrow them.
Imports System.IO
Imports Microsoft.Win32

Module Lmutil
    Const BorrowKey As String = "Software\FLEXLM License Manager\Borrow"

    Function Main(ByVal args As String()) As Integer
        Dim Borrowed As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "borrowed.txt")
        If args.Length = 2 AndAlso args(1) = "-clear" Then
            Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(BorrowKey)
                Key.DeleteValue("LM_BORROW", False)
            End Using
        ElseIf args.Length = 2 AndAlso args(1) = "-status" Then
            Console.WriteLine("Vendor Feature License")
            For Each Line As String In ReadBorrowed(Borrowed)
                Console.WriteLine("IMS " + Line)
            Next
        ElseIf args.Length = 5 AndAlso args(1) = "-return" AndAlso args(2) = "-c" Then
            Dim Lines As List(Of String) = ReadBorrowed(Borrowed)
            Dim Found As String = Lines.Find(Function(Line) Line.Split(" "c)(0) = args(4))
            If Found Is Nothing Then
                Console.Error.WriteLine(args(4) + " is not borrowed")
                Return 1
            ElseIf Found <> args(4) + " " + args(3) Then
                Console.Error.WriteLine(args(4) + " was not borrowed from " + args(3) + ": " + Found)
                Return 1
            End If
            Lines.Remove(Found)
            File.WriteAllLines(Borrowed, Lines)
        ElseIf args.Length = 4 Then
            Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(BorrowKey)
                Key.SetValue("LM_BORROW", args(2) + ":" + args(1) + ":" + args(3))
            End Using
        Else
            Console.Error.WriteLine("usage: lmutil lmborrow <vendor> <end date> <end time> | -clear | -status | -return -c <license> <feature>")
            Return 1
        End If
        Return 0
    End Function

    ' The lines of the borrowed features file, blank ones and surrounding spaces left out.
    Function ReadBorrowed(ByVal Borrowed As String) As List(Of String)
        Dim Lines As New List(Of String)
        If File.Exists(Borrowed) Then
            For Each Line As String In File.ReadAllLines(Borrowed)
                If Line.Trim() <> "" Then Lines.Add(Line.Trim())
            Next
        End If
        Return Lines
    End Function
End Module
