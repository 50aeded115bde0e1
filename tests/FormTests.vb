Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

' Mono's Windows Forms wants one form thread at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Drives the module's form as its caller does: parameters first, then the command.</summary>
Public Class FormTests
    ''' <summary>
    ''' Passed as text in the first parameter box of each regget call, where the form reads it as
    ''' the hive; the tests write their value under Registry.CurrentUser to match.
    ''' </summary>
    Private Const HkeyCurrentUser As String = "-2147483647"

    ''' <summary>
    ''' Show is needed before any command is sent. The start test expects the shown form to hide
    ''' itself but stay undisposed, and each test disposes it through Using.
    ''' </summary>
    Private Shared Function Started() As frmHMWin64
        Dim form As New frmHMWin64()
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' The command is set last because the form acts when its command is set. The answer is read
    ''' from txtReturn right after, so it must already be there when the assignment returns.
    ''' </summary>
    Private Shared Function Ask(form As frmHMWin64, command As String, ParamArray params() As String) As String
        Dim boxes() As TextBox = {form.txtParam1, form.txtParam2, form.txtParam3, form.txtParam4, form.txtParam5, form.txtParam6}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = If(i < params.Length, params(i), "")
        Next
        form.txtCommand.Text = command
        Return form.txtReturn.Text
    End Function

    <Fact>
    Public Sub StartNamesTheWindowTellsTheBoxesApartAndHidesItself()
        Using form = Started()
            Assert.Equal("HydraMouseWin64Module", form.Text)
            Dim widths = {form.txtCommand, form.txtParam1, form.txtParam2, form.txtParam3, form.txtParam4, form.txtParam5,
                          form.txtParam6, form.txtReturn, form.txtReturn2, form.txtReturn3}.Select(Function(box) box.Width)
            ' All ten boxes must differ in width, so no two of them share a width.
            Assert.Equal(10, widths.Distinct().Count())
            ' Hiding is not expected to be finished when Show returns, so messages are pumped for
            ' up to five seconds before the check.
            Dim deadline = Date.Now.AddSeconds(5)
            While form.Visible AndAlso Date.Now < deadline
                Application.DoEvents()
            End While
            Assert.False(form.Visible)
            Assert.False(form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub TestEchoesTheCommandAndTheParameters()
        Using form = Started()
            ' Test answers the fixed text "txtReturn" and echoes the command and the space-joined
            ' parameters in the other two boxes. The command box is cleared afterwards.
            Assert.Equal("txtReturn", Ask(form, "Test", "a", "b", "c", "d", "e", "f"))
            Assert.Equal("txtReturn2: Test", form.txtReturn2.Text)
            Assert.Equal("txtReturn3: a b c d e f", form.txtReturn3.Text)
            Assert.Equal("", form.txtCommand.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ReggetReadsTheValueOrAnswersTheDefault()
        Const Section As String = "Software\HydraMouseWin64modTests"
        Using key = Registry.CurrentUser.CreateSubKey(Section)
            key.SetValue("Colour", "blue")
        End Using
        Using form = Started()
            ' An existing value, a missing value and a missing key are checked in turn; the last
            ' two both answer the fourth parameter as the default.
            Assert.Equal("blue", Ask(form, "regget", HkeyCurrentUser, Section, "Colour", "none"))
            Assert.Equal("none", Ask(form, "regget", HkeyCurrentUser, Section, "Missing", "none"))
            Assert.Equal("none", Ask(form, "regget", HkeyCurrentUser, Section & "\Missing", "Colour", "none"))
        End Using
        Registry.CurrentUser.DeleteSubKeyTree(Section)
    End Sub

    <Fact>
    Public Sub DllmodulFindsALoadedModuleByAFragmentOfItsName()
        Dim id As String = CStr(Process.GetCurrentProcess().Id)
        Using form = Started()
            ' A miss on an earlier fragment does not stop the search. "XUNIT.core" differs in case
            ' from the loaded module's name and still answers "True".
            Assert.Equal("True", Ask(form, "dllmodul", id, "nosuchmodule", "XUNIT.core"))
            Assert.Equal("", Ask(form, "dllmodul", id, "nosuchmodule"))
        End Using
    End Sub

    <Fact>
    Public Sub ExefromhwndAnswersThePathOfTheWindowsProgram()
        Using form = Started()
            ' The form's own window handle yields this test process's main module path. A handle
            ' of 1 and non-numeric text both answer empty.
            Assert.Equal(Process.GetCurrentProcess().MainModule.FileName, Ask(form, "exefromhwnd", CStr(form.Handle.ToInt32())))
            Assert.Equal("", Ask(form, "exefromhwnd", "1"))
            Assert.Equal("", Ask(form, "exefromhwnd", "window"))
            ' A program whose path is longer than MAX_PATH (260) characters.
            Dim top = IO.Path.Combine(IO.Path.GetTempPath(), New String("d"c, 150))
            ' The temp path plus two 150-character folders makes the full path longer than 260
            ' characters.
            Dim program = IO.Path.Combine(top, New String("d"c, 150), "xmessage")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(program))
            IO.File.Copy("/usr/bin/xmessage", program, True)
            Using viewer = Process.Start(program, "-title HydraMouseLongPath hello")
                Dim info As String = ""
                Dim deadline = Date.Now.AddSeconds(10)
                ' xwininfo is polled for up to ten seconds until the window shows up.
                While Not info.Contains("Window id: ") AndAlso Date.Now < deadline
                    Using xwininfo = Process.Start(New ProcessStartInfo("xwininfo", "-name HydraMouseLongPath") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
                        info = xwininfo.StandardOutput.ReadToEnd()
                    End Using
                End While
                ' In output such as "xwininfo: Window id: 0x1e00001 ...", the fourth
                ' space-separated token is the hex id, and base 16 accepts its 0x prefix.
                Dim answer = Ask(form, "exefromhwnd", CStr(Convert.ToInt32(info.Split(" "c)(3), 16)))
                ' The viewer is killed before the assert, so a failed assert does not leave it
                ' running.
                viewer.Kill()
                Assert.Equal(program, answer)
            End Using
            IO.Directory.Delete(top, True)
        End Using
    End Sub

    <Fact>
    Public Sub SpecfolderAnswersTheFolderOfAKnownCsidl()
        Using form = Started()
            ' Parameter 5 must map to the Personal folder; "2" and an empty parameter answer
            ' empty.
            Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), Ask(form, "specfolder", "5"))
            Assert.Equal("", Ask(form, "specfolder", "2"))
            Assert.Equal("", Ask(form, "specfolder", ""))
        End Using
    End Sub

    <Fact>
    Public Sub CommandsAnswerEachTimeAndBadInputAnswersNothing()
        Using form = Started()
            ' Clearing the command is an empty command: the answer stays.
            Ask(form, "Test", "first")
            Assert.Equal("txtReturn", form.txtReturn.Text)
            Ask(form, "Test", "second")
            Assert.Equal("txtReturn3: second     ", form.txtReturn3.Text)
            ' A non-numeric process id and an unknown command each answer empty.
            Assert.Equal("", Ask(form, "dllmodul", "not a number", "mono"))
            Assert.Equal("", Ask(form, "nosuchcommand"))
        End Using
    End Sub
End Class
