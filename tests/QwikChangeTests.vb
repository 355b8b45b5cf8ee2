Imports Microsoft.Win32
Imports QwikChangeSettings
Imports Xunit

Public Class QwikChangeTests
    Inherits FormTest

    Const Saved As String = "QwikChangeSettings"
    Const Active As String = "QwikChange"
    ''' <summary>
    ''' Each saved value packs find and replace as "find&lt;~&gt;replace". Presets uses Dump's
    ''' sorted name=value format, and a replacement may be empty, as in Remove Hidden Sort.
    ''' </summary>
    Const Presets As String = "Create Acronym=^([A-Z])\w*?\b\s?$<~>$1|Italics to Quotes=/i1(.*?)/i0<~>""$1""|" &
        "Name (Old Name)=^(.*?), (.*?) \((.*) (.*?)\)$<~>$4, $3 ($2 $1)|Plate Number=^.*?Plate (\d*?)$<~>$1|" &
        "Quotes to Italics=""(.*?)""<~>/i1$1/i0|Remove Hidden Sort=^/z1.*?/z0<~>|" &
        "Year to Beginning=^(.*?) \((\d\d\d\d)\)$<~>/z1$2/z0$1 ($2)|Year to End=^(\d\d\d\d)(.*?)$<~>/z1$1/z0$2 ($1)"
    ''' <summary>
    ''' Names is the sorted list of the eight presets. CreateAcronym and YearToEnd use the
    ''' name|find|replace format of Labels and Boxes, and each keeps its own replacement rather than
    ''' a fixed "$1".
    ''' </summary>
    Const Names As String = "Create Acronym|Italics to Quotes|Name (Old Name)|Plate Number|Quotes to Italics|Remove Hidden Sort|Year to Beginning|Year to End"
    Const CreateAcronym As String = "Create Acronym|^([A-Z])\w*?\b\s?$|$1"
    Const YearToEnd As String = "Year to End|^(\d\d\d\d)(.*?)$|/z1$1/z0$2 ($1)"

    ''' <summary>
    ''' Showing the form runs Load. Because FormTest has removed the keys, the first Open in each
    ''' test writes the presets unless the test seeds the keys beforehand.
    ''' </summary>
    Private Function Open() As Form
        Return Shown(New QwikChangeForm)
    End Function

    <Fact>
    Public Sub FirstOpenWritesAndShowsPresets()
        Dim F As Form = Open()
        Assert.Equal(Presets, Dump(Saved))
        ' After the presets are written, Create Acronym is expected to be the only active value,
        ' with its replacement kept after "<~>".
        Assert.Equal("Create Acronym=^([A-Z])\w*?\b\s?$<~>$1", Dump(Active))
        Assert.Equal(Names, Listed(F))
        Assert.Equal(CreateAcronym, Labels(F))
        Assert.Equal(CreateAcronym, Boxes(F))
    End Sub

    <Fact>
    Public Sub LaterOpenShowsActiveInLabelsAndSavedInBoxes()
        ' The saved value contains two "<~>" marks, and the boxes are expected to split only at
        ' the first one, keeping "b$1<~>c" as the replacement. The active value differs from the
        ' saved one, so labels and boxes come from different keys.
        Seed(Saved, "Mine", "^(a)<~>b$1<~>c", "Other", "x<~>y")
        Seed(Active, "Mine", "^(old)$<~>$1")
        Dim F As Form = Open()
        Assert.Equal("Mine|Other", Listed(F))
        Assert.Equal("Mine|^(old)$|$1", Labels(F))
        Assert.Equal("Mine|^(a)|b$1<~>c", Boxes(F))
    End Sub

    <Fact>
    Public Sub ChoosingShowsThePattern()
        Dim F As Form = Open()
        Choose(F, "Year to End")
        Assert.Equal(YearToEnd, Boxes(F))
    End Sub

    <Fact>
    Public Sub SaveStoresAndOverwrites()
        Dim F As Form = Open()
        Fill(F, "Mine", "^(a)$", "A$1")
        Click(F, "SaveButton")
        Assert.Equal("Create Acronym|Italics to Quotes|Mine|Name (Old Name)|Plate Number|Quotes to Italics|Remove Hidden Sort|Year to Beginning|Year to End", Listed(F))
        Fill(F, "Mine", "^(b)$", "B$1")
        Click(F, "SaveButton")
        ' The stored value joins find and replace with "<~>". Nine items, the eight presets plus
        ' Mine, show that the second save overwrote "Mine" instead of adding another entry.
        Assert.Equal("^(b)$<~>B$1", Registry.CurrentUser.OpenSubKey(Root & Saved).GetValue("Mine"))
        Assert.Equal(9, CType(F.Controls("SavedSettingsComboBox"), ComboBox).Items.Count)
    End Sub

    <Fact>
    Public Sub DeleteRemovesAndShowsFirstRemaining()
        Dim F As Form = Open()
        Choose(F, "Year to End")
        Click(F, "DeleteButton")
        ' Year to End sorts last, so removing "|" and its entry from Presets gives the expected
        ' dump of what remains.
        Assert.Equal(Presets.Replace("|Year to End=^(\d\d\d\d)(.*?)$<~>/z1$1/z0$2 ($1)", ""), Dump(Saved))
        Assert.Equal(Names.Replace("|Year to End", ""), Listed(F))
        Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey(Root & Saved)
        Dim First As String = CType(F.Controls("SavedSettingsComboBox"), ComboBox).Items(0)
        ' The boxes should show the first listed name with its stored value split at "<~>" into
        ' find and replace. The name is read from the combo box rather than assuming an order.
        Assert.Equal(First & "|" & Key.GetValue(First).Replace("<~>", "|"), Boxes(F))
    End Sub

    <Fact>
    Public Sub DeleteOfTheLastPatternKeepsTheFields()
        Seed(Saved, "Mine", "^(a)$<~>b$1")
        Seed(Active, "Mine", "^(a)$<~>b$1")
        Dim F As Form = Open()
        Click(F, "DeleteButton")
        ' The emptied key dumps as an empty string. The fields still hold the deleted pattern,
        ' split into find and replace.
        Assert.Equal("", Dump(Saved))
        Assert.Equal("", Listed(F))
        Assert.Equal("Mine|^(a)$|b$1", Boxes(F))
    End Sub

    <Fact>
    Public Sub DeleteWithoutSavedKeyDoesNothing()
        Dim F As Form = Open()
        ' With the saved key gone, deleting must leave the list of eight names unchanged and must
        ' not create the key.
        Registry.CurrentUser.DeleteSubKey(Root & Saved)
        Click(F, "DeleteButton")
        Assert.Null(Dump(Saved))
        Assert.Equal(Names, Listed(F))
    End Sub

    <Fact>
    Public Sub SelectMakesThePatternTheOnlyActiveOne()
        Dim F As Form = Open()
        Choose(F, "Year to End")
        Click(F, "SelectButton")
        Assert.Equal(YearToEnd, Labels(F))
        ' Exactly one active value should remain, stored with its replacement after "<~>".
        Assert.Equal("Year to End=^(\d\d\d\d)(.*?)$<~>/z1$1/z0$2 ($1)", Dump(Active))
    End Sub

    <Fact>
    Public Sub TestAppliesTheActivePatternNotTheBoxes()
        Dim F As Form = Open()
        Choose(F, "Plate Number")
        Click(F, "SelectButton")
        ' Only the replace box is changed after selecting. A result of "12" rather than "x" shows
        ' that Test uses Plate Number's "$1" from the labels.
        F.Controls("CurrentReplaceString").Text = "x"
        ClickTestBox(F)
        Assert.Equal("", F.Controls("TestStringText").Text)
        F.Controls("TestStringText").Text = "Fig Plate 12"
        Assert.Equal("12", Answer(F, "TestButton", DialogResult.OK))
        ' The unclosed group cannot be parsed, so the message box is expected to show an error
        ' that contains the pattern.
        Fill(F, "Bad", "^(a", "$1")
        Click(F, "SelectButton")
        Assert.Contains("^(a", Answer(F, "TestButton", DialogResult.OK))
    End Sub

    <Fact>
    Public Sub ResetOkRestoresPresetsAndTheOnlyActiveOne()
        Dim F As Form = Open()
        ' Reset OK must drop "Mine" and the active Year to End, leaving the eight presets with
        ' Create Acronym active. A freshly opened form must read the same state.
        SaveMineAndSelect(F, "Year to End")
        Answer(F, "ResetButton", DialogResult.OK)
        Assert.Equal(Presets, Dump(Saved))
        Assert.Equal("Create Acronym=^([A-Z])\w*?\b\s?$<~>$1", Dump(Active))
        Assert.Equal(CreateAcronym, Labels(F))
        Assert.Equal(CreateAcronym, Labels(Open()))
    End Sub

    <Fact>
    Public Sub ResetCancelChangesNothing()
        Dim F As Form = Open()
        SaveMineAndSelect(F, "Year to End")
        ' Cancel keeps all nine saved values and the active Year to End entry.
        Assert.StartsWith("Reset deletes all saved settings", Answer(F, "ResetButton", DialogResult.Cancel))
        Assert.Equal(9, Registry.CurrentUser.OpenSubKey(Root & Saved).ValueCount)
        Assert.Equal("Year to End=^(\d\d\d\d)(.*?)$<~>/z1$1/z0$2 ($1)", Dump(Active))
        Assert.Equal(YearToEnd, Labels(F))
    End Sub

    <Fact>
    Public Sub OkClosesTheWindowAndEndsTheProgram()
        ' This runs the program's own entry point and is true only when OK was clicked and no form
        ' stayed open.
        Assert.True(OkEnds(GetType(QwikChangeForm).Assembly))
    End Sub
End Class
