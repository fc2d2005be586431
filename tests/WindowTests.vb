Imports System.IO
Imports System.Reflection

Public Class WindowTests

    <Fact>
    Public Sub WindowOpensWithTitleAndThreeTabs()
        ' Using disposes the form even when an assertion fails.
        Using frm As frmMain = OpenWindow()
            Assert.Equal("selnoTor SYNC-Einstellungen", frm.Text)
            Assert.Equal({"Verbindungsdaten", "Einstellungen", "Update"}, frm.tabMain.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub WindowShowsTheServerSettingsOfSyncIni()
        ' The file is written before the form is created so that the form reads these values when
        ' it is shown.
        File.WriteAllText(IniFile(), "[Server]" & vbCrLf & "Server=dbhost" & vbCrLf & "Port=3307" & vbCrLf & "Database=firma" & vbCrLf)
        Dim frm As New frmMain
        Using frm
            frm.Show()
            Assert.Equal({"dbhost", "3307", "firma"}, {frm.txtServer.Text, frm.txtPort.Text, frm.txtDatenbank.Text})
            ' Apply stays disabled until a field differs from what was loaded.
            Assert.False(frm.butUebernehmen.Enabled)
            frm.txtDatenbank.Text = "firma2"
            Assert.True(frm.butUebernehmen.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AbbrechenClosesTheWindow()
        ' There is no Using block because the test expects the Cancel click itself to dispose the
        ' form.
        Dim frm As frmMain = OpenWindow()
        frm.butAbbrechen.PerformClick()
        ' DoEvents lets the pending close run before IsDisposed is checked.
        Application.DoEvents()
        Assert.True(frm.IsDisposed)
    End Sub

    ' Raises KeyPress on the text box as typing does; True when the key was refused.
    Private Function KeyRefused(ByVal txt As TextBox, ByVal cKey As Char) As Boolean
        Dim e As New KeyPressEventArgs(cKey)
        ' OnKeyPress is protected, so it is found on Control through reflection; the form's
        ' handlers mark a refused key by setting Handled.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt, {e})
        Return e.Handled
    End Function

    <Fact>
    Public Sub FieldsTakeDigitsOnlyUpToTheirLengthAndAreTrimmedOnLeaving()
        Using frm As frmMain = OpenWindow()
            frm.txtPort.Text = "33"
            ' Putting the caret at the end means "0" would give "330".
            frm.txtPort.Select(2, 0)
            Assert.False(KeyRefused(frm.txtPort, "0"c))
            Assert.True(KeyRefused(frm.txtPort, "a"c))
            ' ChrW(8) is Backspace, which is accepted even though it is not a digit.
            Assert.False(KeyRefused(frm.txtPort, ChrW(8)))

            ' (on the first tab, a change of any field resets the two time fields)
            frm.tabMain.SelectedIndex = 2
            For Each txt As TextBox In {frm.txtZeitdifferenz, frm.txtSynchronisierungszeit}
                txt.Text = "12"
                Assert.False(KeyRefused(txt, "3"c))
                Assert.True(KeyRefused(txt, "-"c))
                ' With three characters and the caret at the end, any further digit is refused.
                txt.Text = "123"
                txt.Select(3, 0)
                Assert.True(KeyRefused(txt, "4"c))
            Next

            frm.txtServer.Text = "  dbhost "
            ' Calling OnValidating runs the same trimming that leaving the field would.
            GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.txtServer, {New ComponentModel.CancelEventArgs()})
            Assert.Equal("dbhost", frm.txtServer.Text)
        End Using
    End Sub

End Class
