Imports System.IO
Imports TZA500

''' <summary>
''' Files are saved to and opened from the run's temporary folder. The file dialog is answered by
''' ProgramRun.AnswerFileDialog, which is set up before the click that opens it.
''' </summary>
Public Class FileTests
    <Fact>
    Public Sub SaveAsWritesTzaAndCsv()
        Using run As New ProgramRun("I123.456nA", "I2.5uA", "I-7.0nA")
            run.Log(3)
            ProgramRun.Do(Sub() run.Form.ToolStripButton4.PerformClick())
            ' The pause lets a reading already under way arrive before the values are captured.
            Threading.Thread.Sleep(200)
            ' Values are formatted in en-US with two decimals, so 123.456 becomes "123.46", the
            ' form the file lines are compared against.
            Dim values = run.Points().Select(Function(y) Math.Round(y, 2).ToString(Globalization.CultureInfo.GetCultureInfo("en-US"))).ToArray()
            Assert.Equal({"123.46", "2500", "-7"}, values.Take(3))
            Dim tza = Path.Combine(run.Folder, "measure.TZA"), csv = Path.Combine(run.Folder, "measure.CSV")
            ProgramRun.AnswerFileDialog(tza)
            ProgramRun.Do(Sub() run.Form.SpeichernunterToolStripMenuItem.PerformClick())
            Dim lines = File.ReadAllLines(tza)
            Assert.StartsWith("Date and time :", lines(0))
            Assert.Equal("Unit: nA", lines(1))
            Assert.Equal(String.Concat(values.Select(Function(v) v & ";")), lines(2))
            ' Type 2 writes one line per point as "index;value", with the index starting at 0.
            ProgramRun.AnswerFileDialog(csv, 2)
            ProgramRun.Do(Sub() run.Form.SpeichernunterToolStripMenuItem.PerformClick())
            lines = File.ReadAllLines(csv)
            Assert.Equal("Unit: nA", lines(1))
            Assert.Equal(values.Select(Function(v, i) i & ";" & v), lines.Skip(2))
            ' Save writes the same file again without asking, still in the CSV layout.
            ProgramRun.Do(Sub() run.Form.SpeichernToolStripMenuItem.PerformClick())
            Assert.Equal(values.Select(Function(v, i) i & ";" & v), File.ReadAllLines(csv).Skip(2))
        End Using
    End Sub

    <Fact>
    Public Sub OpenPlotsASavedFileAgain()
        Using run As New ProgramRun("I1.5nA", "I-2.25nA", "I3.0nA")
            run.Log(3)
            ProgramRun.Do(Sub() run.Form.ToolStripButton4.PerformClick())
            Threading.Thread.Sleep(200)
            Dim saved = run.Points()
            Dim tza = Path.Combine(run.Folder, "again.TZA")
            ProgramRun.AnswerFileDialog(tza)
            ProgramRun.Do(Sub() run.Form.SpeichernToolStripButton.PerformClick())
            ProgramRun.Do(Sub() run.Form.LöschenToolStripMenuItem.PerformClick())
            Assert.Empty(run.Points())
            ProgramRun.AnswerFileDialog(tza)
            ProgramRun.Do(Sub() run.Form.ÖffnenToolStripButton.PerformClick())
            ' The points are compared exactly, so these values must come back from the file
            ' unchanged.
            Assert.Equal(saved, run.Points())
        End Using
    End Sub

    <Fact>
    Public Sub OpenOnADamagedFileShowsMessage2UntilItIsClosed()
        Using run As New ProgramRun("I1.0nA")
            Dim damaged = Path.Combine(run.Folder, "damaged.TZA")
            ' The header is valid, but "abc" is not a number.
            File.WriteAllText(damaged, "Date and time :" & vbNewLine & "Unit: nA" & vbNewLine & "1.5;abc;")
            ' The language is German, so the message for the broken file is expected in German.
            run.Form.language = "DE"
            ProgramRun.AnswerFileDialog(damaged)
            ProgramRun.Do(Sub() run.Form.ÖffnenToolStripMenuItem.PerformClick())
            ProgramRun.Do(Sub()
                              Dim dialog = TZA500.My.MyProject.Forms.FRM_Dialog
                              Assert.True(dialog.Visible)
                              Assert.Equal("Die Datei liegt in einem falschen Format vor oder ist beschädigt!", dialog.DLG_txt.Text)
                              Assert.False(run.Form.Enabled)
                              dialog.Btn_OK.PerformClick()
                              Assert.True(dialog.IsDisposed)
                              Assert.True(run.Form.Enabled)
                          End Sub)
        End Using
    End Sub
End Class
