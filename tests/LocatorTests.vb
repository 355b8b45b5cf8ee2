Imports LocatorSuffixEditorSettings
Imports Microsoft.Win32
Imports Xunit

Public Class LocatorTests
    Inherits FormTest

    ''' <summary>
    ''' Saved and Active are key names under Root. Saved holds every named pattern, and Active holds
    ''' the one pattern whose values the labels show.
    ''' </summary>
    Const Saved As String = "SuffixEditorSettings"
    Const Active As String = "SuffixEditor"
    ''' <summary>
    ''' Presets uses Dump's format, the sorted name=value pairs joined by "|". NoteNumber and
    ''' PlateNumber use the name|find|replace format of Labels and Boxes, where the Locator form
    ''' always sets the replacement to "$1".
    ''' </summary>
    Const Presets As String = "Chapter=^.*?(\w*?)\..*?$|Note Number=^\d*?nn?(.*?)$|Plate Number=^.*?Plate (\d*?)$"
    Const NoteNumber As String = "Note Number|^\d*?nn?(.*?)$|$1"
    Const PlateNumber As String = "Plate Number|^.*?Plate (\d*?)$|$1"

    ''' <summary>
    ''' Showing the form runs its Load handler. FormTest's constructor removes the keys, so the
    ''' first Open in each test takes the Presets path unless the test seeds the keys beforehand.
    ''' </summary>
    Private Function Open() As Form
        Return Shown(New LocatorSuffixEditorForm)
    End Function

    <Fact>
    Public Sub FirstOpenWritesAndShowsPresets()
        Dim F As Form = Open()
        Assert.Equal(Presets, Dump(Saved))
        Assert.Equal("Note Number=^\d*?nn?(.*?)$", Dump(Active))
        Assert.Equal("Chapter|Note Number|Plate Number", Listed(F))
        Assert.Equal(NoteNumber, Labels(F))
        Assert.Equal(NoteNumber, Boxes(F))
    End Sub

    <Fact>
    Public Sub LaterOpenShowsActiveInLabelsAndSavedInBoxes()
        ' Active holds a different find text from Saved for the same name. So the labels must come
        ' from SuffixEditor, while the boxes come from SuffixEditorSettings, reloaded when Load
        ' sets the combo box's selected item.
        Seed(Saved, "Mine", "^(a)b$", "Other", "x")
        Seed(Active, "Mine", "^(old)$")
        Dim F As Form = Open()
        Assert.Equal("Mine|Other", Listed(F))
        Assert.Equal("Mine|^(old)$|$1", Labels(F))
        Assert.Equal("Mine|^(a)b$|$1", Boxes(F))
    End Sub

    <Fact>
    Public Sub ChoosingShowsThePattern()
        Dim F As Form = Open()
        ' The replace box is cleared first, so the assertion shows that choosing a pattern writes
        ' "$1" back into it.
        F.Controls("CurrentReplaceString").Text = ""
        Choose(F, "Plate Number")
        Assert.Equal(PlateNumber, Boxes(F))
    End Sub

    <Fact>
    Public Sub SaveStoresAndOverwrites()
        Dim F As Form = Open()
        Fill(F, "Mine", "^(a)$", "$1")
        Click(F, "SaveButton")
        Assert.Equal("Chapter|Mine|Note Number|Plate Number", Listed(F))
        ' Saving "Mine" a second time overwrites its value instead of adding a name, so the list
        ' stays at four entries. Only the find text is stored.
        Fill(F, "Mine", "^(b)$", "$1")
        Click(F, "SaveButton")
        Assert.Equal("Chapter=^.*?(\w*?)\..*?$|Mine=^(b)$|Note Number=^\d*?nn?(.*?)$|Plate Number=^.*?Plate (\d*?)$", Dump(Saved))
        Assert.Equal("Chapter|Mine|Note Number|Plate Number", Listed(F))
    End Sub

    <Fact>
    Public Sub DeleteRemovesAndShowsFirstRemaining()
        Dim F As Form = Open()
        Choose(F, "Plate Number")
        Click(F, "DeleteButton")
        Assert.Equal("Chapter=^.*?(\w*?)\..*?$|Note Number=^\d*?nn?(.*?)$", Dump(Saved))
        Assert.Equal("Chapter|Note Number", Listed(F))
        Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey(Root & Saved)
        ' The test does not assume an order for the remaining names. It reads the expected first
        ' name from the combo box, which the delete handler fills in the same order it uses to
        ' pick the name to show.
        Dim First As String = CType(F.Controls("SavedSettingsComboBox"), ComboBox).Items(0)
        Assert.Equal(First & "|" & Key.GetValue(First) & "|$1", Boxes(F))
    End Sub

    <Fact>
    Public Sub DeleteOfTheLastPatternKeepsTheFields()
        Seed(Saved, "Mine", "^(a)$")
        Seed(Active, "Mine", "^(a)$")
        Dim F As Form = Open()
        Click(F, "DeleteButton")
        ' The key still exists but has no values, so Dump returns an empty string rather than
        ' Nothing.
        Assert.Equal("", Dump(Saved))
        Assert.Equal("", Listed(F))
        Assert.Equal("Mine|^(a)$|$1", Boxes(F))
    End Sub

    <Fact>
    Public Sub DeleteWithoutSavedKeyDoesNothing()
        Dim F As Form = Open()
        ' The key is removed after Load, so the delete handler finds no key and changes neither
        ' the registry nor the list.
        Registry.CurrentUser.DeleteSubKey(Root & Saved)
        Click(F, "DeleteButton")
        Assert.Null(Dump(Saved))
        Assert.Equal("Chapter|Note Number|Plate Number", Listed(F))
    End Sub

    <Fact>
    Public Sub SelectMakesThePatternTheOnlyActiveOne()
        Dim F As Form = Open()
        Choose(F, "Plate Number")
        Click(F, "SelectButton")
        Assert.Equal(PlateNumber, Labels(F))
        ' Only Plate Number remains in SuffixEditor, because selecting deletes the previous active
        ' value before it writes the new one.
        Assert.Equal("Plate Number=^.*?Plate (\d*?)$", Dump(Active))
    End Sub

    <Fact>
    Public Sub TestAppliesTheActivePatternNotTheBoxes()
        Dim F As Form = Open()
        Choose(F, "Plate Number")
        Click(F, "SelectButton")
        ' The find box is changed after selecting, so a result of "12" shows that Test uses the
        ' label text. ClickTestBox raises the click through the protected OnClick, which empties
        ' the box.
        F.Controls("CurrentFindString").Text = "^(F)"
        ClickTestBox(F)
        Assert.Equal("", F.Controls("TestStringText").Text)
        F.Controls("TestStringText").Text = "Fig Plate 12"
        ' "^.*?Plate (\d*?)$" matches all of "Fig Plate 12", because the end anchor forces the
        ' lazy group to take "12". Replacing with "$1" leaves just that.
        Assert.Equal("12", Answer(F, "TestButton", DialogResult.OK))
        ' The unclosed group makes Regex.Replace throw ArgumentException, and the message box is
        ' expected to contain the pattern text.
        Fill(F, "Bad", "^(a", "$1")
        Click(F, "SelectButton")
        Assert.Contains("^(a", Answer(F, "TestButton", DialogResult.OK))
    End Sub

    <Fact>
    Public Sub ResetOkRestoresPresetsAndTheOnlyActiveOne()
        Dim F As Form = Open()
        ' Reset meets an extra saved name and an active pattern that is not the default. OK must
        ' remove "Mine" and make Note Number the only active value again. A second, freshly opened
        ' form must show the same state.
        SaveMineAndSelect(F, "Plate Number")
        Answer(F, "ResetButton", DialogResult.OK)
        Assert.Equal(Presets, Dump(Saved))
        Assert.Equal("Note Number=^\d*?nn?(.*?)$", Dump(Active))
        Assert.Equal(NoteNumber, Labels(F))
        Assert.Equal(NoteNumber, Labels(Open()))
    End Sub

    <Fact>
    Public Sub ResetCancelChangesNothing()
        Dim F As Form = Open()
        SaveMineAndSelect(F, "Plate Number")
        ' Answer returns the message box text. Cancel must leave all four saved values and the
        ' Plate Number selection in place.
        Assert.StartsWith("Reset deletes all saved settings", Answer(F, "ResetButton", DialogResult.Cancel))
        Assert.Equal("Chapter|Mine|Note Number|Plate Number", Listed(F))
        Assert.Equal(4, Registry.CurrentUser.OpenSubKey(Root & Saved).ValueCount)
        Assert.Equal("Plate Number=^.*?Plate (\d*?)$", Dump(Active))
        Assert.Equal(PlateNumber, Labels(F))
    End Sub

    <Fact>
    Public Sub OkClosesTheWindowAndEndsTheProgram()
        ' OkEnds runs the program's own entry point and clicks OK on its window. It returns true
        ' only if no form is still open afterwards.
        Assert.True(OkEnds(GetType(LocatorSuffixEditorForm).Assembly))
    End Sub
End Class
