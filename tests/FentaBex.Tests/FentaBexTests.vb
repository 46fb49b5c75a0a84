Imports System.Windows.Forms
Imports FentaBex

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' FentaBex's jobs through its own windows, each on a fresh copy of the template database.
''' Dialogs are answered by DialogAnswers; the windows need an X display (DISPLAY).
''' </summary>
Public Class FentaBexTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test gets its own random
    ''' temporary folder and its own copy of the database, and Dispose removes both after that test.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly dbPath As String = Path.Combine(dir, "copy.mdb")

    ''' <summary>
    ''' The template database is copied from the test output folder, and strActiveDBFilePath is
    ''' pointed at the copy, so no test ever writes to the template itself.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(dir)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "QUARODOR_DATABASE.mdb"), dbPath)
        strActiveDBFilePath = dbPath
    End Sub

    ''' <summary>
    ''' The ToList copy is taken before the loop because closing a form removes it from
    ''' Application.OpenForms, which would otherwise change under the For Each; closing every window
    ''' keeps forms from one test out of the next.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        strActiveDBFilePath = ""
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Card returns the seven stored fields of card i as the asserts use them: index 0 is the title
    ''' (Card(1)(0) is "The Magician" in the template) and indexes 1 to 6 are the six readings.
    ''' </summary>
    Private Shared Function Card(ByVal i As Integer) As String()
        Dim r(6) As String
        GetShuffleCardRecordFromDB(i, r(0), r(1), r(2), r(3), r(4), r(5), r(6))
        Return r
    End Function

    ''' <summary>
    ''' Show runs the form's Load handler, and DoEvents handles pending window messages, so the
    ''' editor has its first record loaded before a test clicks anything.
    ''' </summary>
    Private Shared Function ShowShuffleEditor() As FrmDBShuffleEditor
        Dim f As New FrmDBShuffleEditor()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function ShowAnswersEditor() As FrmDBShuffleRecordsEditor
        Dim f As New FrmDBShuffleRecordsEditor()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Answer indexes are read from 1 to n; on an empty table n is 0, Dim a(-1) gives a zero-length
    ''' array, and that is what Assert.Empty expects.
    ''' </summary>
    Private Shared Function Answers() As String()
        Dim n As Integer = GetTotalAnswersCountFromDB()
        Dim a(n - 1) As String
        For i As Integer = 1 To n
            GetOracleAnswerTextFromDB(i, a(i - 1))
        Next
        Return a
    End Function

    <Fact>
    Public Sub NewAndOpenDatabase()
        Dim main As New FrmDBMain()
        main.Show()
        ' The path is cleared only after main is shown, so the first click below finds no active
        ' database and answers with a message instead of opening the editor.
        strActiveDBFilePath = ""
        Dim newPath As String = Path.Combine(dir, "new.mdb")
        Using dialogs As New DialogAnswers("OK", newPath)
            main.TSButtonShuffleEditor.PerformClick()
            Assert.StartsWith("No active database", dialogs.Seen(0))
            main.TSButtonNewDatabase.PerformClick()
        End Using
        Assert.False(isDBShuffleRecordsEditorWindowOpened)
        Assert.Equal(newPath, strActiveDBFilePath)
        ' A newly created database already holds card records: card 81 has the title "Card 81".
        Assert.Equal("Card 81", Card(81)(0))
        Assert.Contains(newPath, main.LabelActiveDatabase.Text)

        Using dialogs As New DialogAnswers(dbPath)
            main.TSButtonOpenDatabase.PerformClick()
        End Using
        Assert.Equal(dbPath, strActiveDBFilePath)
        main.TSButtonOracleAnswersEditor.PerformClick()
        Assert.True(isDBOracleAnswersEditorWindowOpened)
    End Sub

    <Fact>
    Public Sub SaveEraseAndRefuseShuffleRecords()
        Dim f As FrmDBShuffleEditor = ShowShuffleEditor()
        ' The editor opens on card 0, so one Next shows card 1; the later First and Next reload
        ' card 1 from the database, which proves the save was written.
        f.CmdNextIndex.PerformClick()
        Assert.Equal("The Magician", f.TxtDBCardTitle.Text)
        f.TxtDBCardTitle.Text = "Magus"
        For Each box As TextBox In {f.TxtDBReading1, f.TxtDBReading2, f.TxtDBReading3, f.TxtDBReading4, f.TxtDBReading5, f.TxtDBReading6}
            box.Text = box.Name & " text"
        Next
        f.CmdSaveRecord.PerformClick()
        f.CmdFirstIndex.PerformClick()
        f.CmdNextIndex.PerformClick()
        Assert.Equal("TxtDBReading6 text", f.TxtDBReading6.Text)
        Assert.Equal({"Magus", "TxtDBReading1 text", "TxtDBReading2 text", "TxtDBReading3 text", "TxtDBReading4 text", "TxtDBReading5 text", "TxtDBReading6 text"}, Card(1))

        ' An empty field and a character outside the allowed set are refused with a message; nothing is written.
        f.TxtDBReading3.Text = ""
        Using dialogs As New DialogAnswers()
            f.CmdSaveRecord.PerformClick()
            ' The en dash is outside the allowed set, so this second save is refused with the
            ' "invalid characters" message, which is why dialogs.Seen(1) is checked.
            f.TxtDBReading3.Text = "rise – fall"
            f.CmdSaveRecord.PerformClick()
            Assert.Contains("empty", dialogs.Seen(0))
            Assert.Contains("invalid characters", dialogs.Seen(1))
        End Using
        ' Reading 3 still holds the earlier saved text, so neither refused save changed the row.
        Assert.Equal("TxtDBReading3 text", Card(1)(3))

        ' Deleting the active record blanks all seven fields of card 1 and leaves card 2
        ' untouched.
        f.CmdDeleteActiveRecord.PerformClick()
        Assert.Equal({"", "", "", "", "", "", ""}, Card(1))
        Assert.Equal("The High Priestess", Card(2)(0))

        ' Confirmed with Yes, this button blanks the whole table, which is checked on card 2 and
        ' on card 81.
        Using dialogs As New DialogAnswers("Yes")
            f.ToolStripButton1.PerformClick()
        End Using
        Assert.Equal({"", "", "", "", "", "", ""}, Card(2))
        Assert.Equal({"", "", "", "", "", "", ""}, Card(81))
    End Sub

    <Fact>
    Public Sub EmptyTextLeavesAColumnUnchanged()
        ' An empty argument keeps the stored value. The title therefore stays "The Hierophant"
        ' while readings 1 and 6 change. Readings 2 to 5 come back empty because they were already
        ' empty in the template.
        Assert.Equal(1, SetShuffleCardRecordIntoDB(5, "", "one", "", "", "", "", "six"))
        Assert.Equal({"The Hierophant", "one", "", "", "", "", "six"}, Card(5))
    End Sub

    <Fact>
    Public Sub ExportAndImportShuffleTable()
        ' The title is passed empty and so keeps "The Fool"; the é checks that non-ASCII text
        ' survives export and import.
        SetShuffleCardRecordIntoDB(0, "", "Nouveau départ", "b", "c", "d", "e", "f")
        Dim f As FrmDBShuffleEditor = ShowShuffleEditor()
        Dim xmlPath As String = Path.Combine(dir, "shuffle.xml")
        Using dialogs As New DialogAnswers(xmlPath)
            f.ToolStripButton3.PerformClick()
        End Using
        EraseAllShuffleTableContentFromDB()
        Using dialogs As New DialogAnswers("Yes", xmlPath)
            f.ToolStripButton2.PerformClick()
            Assert.Contains("successfully imported", dialogs.Seen.Last())
        End Using
        Assert.Equal({"The Fool", "Nouveau départ", "b", "c", "d", "e", "f"}, Card(0))
        ' Fields that were empty come back with the import's placeholder text.
        Assert.StartsWith("UNEDITED FIELD", Card(81)(1))
        Assert.Equal("The Fool", f.TxtDBCardTitle.Text)

        ' A file short of a card is refused before the table is erased.
        File.WriteAllText(xmlPath, Text.RegularExpressions.Regex.Replace(File.ReadAllText(xmlPath), "<CARD__81>.*</CARD__81>", "", Text.RegularExpressions.RegexOptions.Singleline))
        Using dialogs As New DialogAnswers("Yes", xmlPath)
            f.ToolStripButton2.PerformClick()
            Assert.Contains("Nothing was imported", dialogs.Seen.Last())
        End Using
        ' Card 0 still holds the imported text, and the editor is enabled again after the refusal.
        Assert.Equal("Nouveau départ", Card(0)(1))
        Assert.True(f.Enabled)
    End Sub

    <Fact>
    Public Sub FillPhrasesAndDefaultTitles()
        SetShuffleCardRecordIntoDB(3, "", "kept one", "", "", "", "", "")
        Dim f As FrmDBShuffleEditor = ShowShuffleEditor()
        Using dialogs As New DialogAnswers("Fill in!")
            f.ToolStripButton7.PerformClick()
        End Using
        ' "Fill in!" is stored as "Fill in"; only the empty readings are filled, and reading 1
        ' keeps "kept one".
        Assert.Equal({"The Empress", "kept one", "Fill in", "Fill in", "Fill in", "Fill in", "Fill in"}, Card(3))
        Using dialogs As New DialogAnswers("All of them")
            f.ToolStripButton5.PerformClick()
        End Using
        ' This button writes the phrase to all six readings, including the one that was kept
        ' before.
        Assert.Equal({"The Empress", "All of them", "All of them", "All of them", "All of them", "All of them", "All of them"}, Card(3))

        EraseAllShuffleTableContentFromDB()
        Using dialogs As New DialogAnswers("Yes")
            f.TSButtonFillDefaultTitles.PerformClick()
        End Using
        ' Default titles continue past the 22 named cards: card 22 is "Ace of Wands", and card 78
        ' falls back to "Card 78".
        Assert.Equal("Ace of Wands", Card(22)(0))
        Assert.Equal("Card 78", Card(78)(0))
    End Sub

    <Fact>
    Public Sub OracleAnswersKeepTheirIndexes()
        Dim f As FrmDBShuffleRecordsEditor = ShowAnswersEditor()
        For Each text As String In {"Yes", "No", "Maybe"}
            f.CmdAddNewAnswer.PerformClick()
            f.TxtDBAnswerText.Text = text
            f.CmdSaveRecord.PerformClick()
        Next
        Assert.Equal({"Yes", "No", "Maybe"}, Answers())

        ' Deleting answer 2 renumbers the rest 1..2 and shows answer 1.
        f.TxtIndexNumber.Text = "2"
        f.CmdJumpToIndex.PerformClick()
        f.CmdDeleteActiveAnswer.PerformClick()
        Assert.Equal({"Yes", "Maybe"}, Answers())
        Assert.Equal("Yes", f.TxtDBAnswerText.Text)

        Dim xmlPath As String = Path.Combine(dir, "answers.xml")
        Using dialogs As New DialogAnswers(xmlPath)
            f.ToolStripButton2.PerformClick()
        End Using
        ' The answers are exported first, then the table is erased with Yes, then the export is
        ' imported again; both the order and the label count must survive the round trip.
        Using dialogs As New DialogAnswers("Yes")
            f.ToolStripButton4.PerformClick()
        End Using
        Assert.Empty(Answers())
        Using dialogs As New DialogAnswers("Yes", xmlPath)
            f.ToolStripButton3.PerformClick()
        End Using
        Assert.Equal({"Yes", "Maybe"}, Answers())
        Assert.Equal("Total answers found in Database: 2", f.LabelTotalAnswersFound.Text)
    End Sub
End Class
