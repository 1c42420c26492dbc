Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

' The jobs of the main window, through the shown form, the lmutil stand-in and the cmd stand-in,
' which the test command puts on PATH. The registry is read and written through keys that are closed.
Public Class MainTests
    Implements IDisposable
    Const BorrowKey As String = "Software\FLEXLM License Manager\Borrow"
    Const HomeKey As String = "Software\Intelligent Manufacturing Software\IMSpexec\Preferences"
    ReadOnly Borrowed As String

    ' Each test gets a HomeDirectory whose flex folder holds lmutil.exe and no borrowed features.
    Public Sub New()
        ' A random folder name gives each test its own flex folder, so features written by one
        ' test never show up in another.
        Dim Home As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(Home, "flex"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lmutil.exe"), Path.Combine(Home, "flex", "lmutil.exe"))
        Borrowed = Path.Combine(Home, "flex", "borrowed.txt")
        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(HomeKey)
            Key.SetValue("HomeDirectory", Home + "/")
        End Using
    End Sub

    ' Leaves no HomeDirectory behind for the program's own start.
    Public Sub Dispose() Implements IDisposable.Dispose
        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(HomeKey)
            ' The False lets this pass even when the value is already gone.
            Key.DeleteValue("HomeDirectory", False)
        End Using
    End Sub

    ''' <summary>
    ''' Environment variables belong to the whole process, so each test sets both before making the
    ''' form instead of relying on what an earlier test left.
    ''' </summary>
    Shared Function Shown(ByVal ImsDir As String, ByVal LM As String) As Form
        Environment.SetEnvironmentVariable("IMSDIR_LICENSE_FILE", ImsDir)
        Environment.SetEnvironmentVariable("LM_LICENSE_FILE", LM)
        Dim Main As New WindowsApplication1.Main()
        Main.Show()
        Return Main
    End Function

    Shared Function Listed(ByVal Main As Form) As String()
        ' Items are trimmed so the assertions compare bare feature names, whatever padding the
        ' list box holds.
        Return CType(Main.Controls("FeaturesBox"), ListBox).Items.Cast(Of String)().Select(Function(Item) Item.Trim()).ToArray()
    End Function

    <Fact>
    Public Sub StartShowsTheBorrowSettingAndTheLicences()
        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(BorrowKey)
            Key.SetValue("LM_BORROW", "20-jan-2027:ims:14:30")
        End Using
        Using Main As Form = Shown("27000@ims", "27001@lm")
            Assert.Equal("20-jan-2027:ims:14:30", Main.Controls("CurrBorrowLbl").Text)
            Assert.Equal("27000@ims", Main.Controls("IMSDIRvalLbl").Text)
            Assert.Equal("27001@lm", Main.Controls("LMvalLbl").Text)
        End Using
    End Sub

    <Fact>
    Public Sub SetShowsThePickedEndAndClearEmptiesIt()
        Using Main As Form = Shown("27000@ims", "27001@lm")
            ' Picks 5 March 2027, 09:45; after Execute the label is checked only for the date and
            ' time parts, not the text around them.
            CType(Main.Controls("DateObj"), DateTimePicker).Value = New DateTime(2027, 3, 5, 9, 45, 0)
            CType(Main.Controls("ExecuteButton"), Button).PerformClick()
            Assert.Contains("05-Mar-2027", Main.Controls("CurrBorrowLbl").Text)
            Assert.Contains("09:45", Main.Controls("CurrBorrowLbl").Text)
            CType(Main.Controls("ClearButton"), Button).PerformClick()
            Assert.Equal("", Main.Controls("CurrBorrowLbl").Text)
            ' The key exists here because lmutil's -clear opens it with CreateSubKey, and -clear
            ' deletes only the value.
            Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(BorrowKey)
                Assert.Null(Key.GetValue("LM_BORROW"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub StatusListsTheBorrowedFeatures()
        ' Both lines are borrowed from the LM licence; lmutil -status prefixes each with the
        ' vendor, yet only the feature names are expected in the list.
        File.WriteAllLines(Borrowed, {"FEAT1 27001@lm", "FEAT2 27001@lm"})
        Using Main As Form = Shown("27000@ims", "27001@lm")
            CType(Main.Controls("StatusButton"), Button).PerformClick()
            Assert.Equal({"FEAT1", "FEAT2"}, Listed(Main))
        End Using
    End Sub

    ' IMSDIR_LICENSE_FILE reaches -c where its third character is ":", else LM_LICENSE_FILE does;
    ' lmutil returns a feature only to the licence that it was borrowed from.
    <Theory>
    <InlineData("""C:\ims.lic""", "C:\ims.lic")>
    <InlineData("27000@ims", "27001@lm")>
    Public Sub ReturnEarlyReturnsTheSelectedFeatureToItsLicence(ByVal ImsDir As String, ByVal Licence As String)
        ' For the first case, the quoted ImsDir has ":" as its third character, so -c gets
        ' C:\ims.lic without quotes; in the second case the third character is "0", so
        ' LM_LICENSE_FILE "27001@lm" is used.
        File.WriteAllLines(Borrowed, {"FEAT1 " + Licence, "FEAT2 " + Licence})
        Using Main As Form = Shown(ImsDir, "27001@lm")
            CType(Main.Controls("StatusButton"), Button).PerformClick()
            ' Index 0 is FEAT1, the first line of the file.
            CType(Main.Controls("FeaturesBox"), ListBox).SetSelected(0, True)
            CType(Main.Controls("EarlyReturnButton"), Button).PerformClick()
            Assert.Equal({"FEAT2"}, Listed(Main))
        End Using
        ' Read after the form is disposed: lmutil rewrote the file without the returned line.
        Assert.Equal({"FEAT2 " + Licence}, File.ReadAllLines(Borrowed))
    End Sub

    <Fact>
    Public Sub ReturnEarlyWithNothingSelectedReturnsNothing()
        File.WriteAllLines(Borrowed, {"FEAT1 27001@lm", "FEAT2 27001@lm"})
        Using Main As Form = Shown("27000@ims", "27001@lm")
            CType(Main.Controls("EarlyReturnButton"), Button).PerformClick()
            Assert.Equal({"FEAT1", "FEAT2"}, Listed(Main))
        End Using
        ' Still both lines, so lmutil -return was not given a feature.
        Assert.Equal(2, File.ReadAllLines(Borrowed).Length)
    End Sub
End Class
