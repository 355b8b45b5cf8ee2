' Keeps named find/replace regex patterns for the current user in the registry: the
' QwikChangeSettings key holds saved patterns, and the QwikChange key holds the one active
' pattern. Each value stores find and replace text joined by "<~>", and the handlers split it back
' with a lazy regex, taking $1 and $2. Load fills the combo box and shows the active pattern, or
' calls Presets when no saved key exists. Picking a name fills the edit boxes, Save stores the
' edits, and Select makes them the active pattern that Test applies.
Imports Microsoft.Win32
Imports System.Text.RegularExpressions

Public Class QwikChangeForm
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Dim SavedPatternsKey As RegistryKey
        Dim ValueList As String()
        Dim Item As String
        ' Opened writable because DeleteValue needs write access; a missing key returns Nothing,
        ' so the handler just returns.
        SavedPatternsKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\QwikChangeSettings", True)
        If SavedPatternsKey Is Nothing Then
            Return
        End If
        ValueList = SavedPatternsKey.GetValueNames
        For Each Item In ValueList
            If Item = SavedSettingsComboBox.SelectedItem Then
                SavedPatternsKey.DeleteValue(Item)
            End If
        Next
        ' The list is rebuilt from the key's value names rather than removing one item, so the
        ' combo box always mirrors the registry.
        SavedSettingsComboBox.Items.Clear()
        ValueList = SavedPatternsKey.GetValueNames
        For Each Item In ValueList
            SavedSettingsComboBox.Items.Add(Item)
        Next
        ' The first remaining value becomes the shown selection; if none remain, the edit boxes
        ' keep their old text.
        If SavedPatternsKey.GetValueNames().Length > 0 Then
            CurrentSelectionName.Text = SavedPatternsKey.GetValueNames()(0)
            ' The lazy first group stops at the first "<~>": "^/z1.*?/z0<~>" gives find
            ' "^/z1.*?/z0" and replace "". Text with no "<~>" does not match, so both boxes get
            ' the whole string.
            CurrentFindString.Text = Regex.Replace(SavedPatternsKey.GetValue(CurrentSelectionName.Text), "^(.*?)<~>(.*?)$", "$1")
            CurrentReplaceString.Text = Regex.Replace(SavedPatternsKey.GetValue(CurrentSelectionName.Text), "^(.*?)<~>(.*?)$", "$2")
            CurrentPatternName.Text = CurrentSelectionName.Text
            ' Assigning SelectedItem changes the index, which runs the SelectedIndexChanged
            ' handler and reloads the edit boxes from the saved key.
            SavedSettingsComboBox.SelectedItem = CurrentSelectionName.Text
        End If
        SavedPatternsKey.Close()
    End Sub
    Private Sub QwikChangeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim SavedPatternsKey As RegistryKey
        Dim ValueList As String()
        Dim Item As String
        SavedPatternsKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\QwikChangeSettings")
        If SavedPatternsKey Is Nothing Then
            ' With no saved-patterns key, Presets creates both keys and fills every box.
            Presets()
        Else
            ValueList = SavedPatternsKey.GetValueNames
            For Each Item In ValueList
                SavedSettingsComboBox.Items.Add(Item)
            Next
            Dim CurrentPatternKey As RegistryKey
            CurrentPatternKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\QwikChange")
            ' Only the first value of the active-pattern key is read; Presets and Select both
            ' leave that key with a single value.
            CurrentSelectionName.Text = CurrentPatternKey.GetValueNames()(0)
            CurrentFindText.Text = Regex.Replace(CurrentPatternKey.GetValue(CurrentSelectionName.Text), "^(.*?)<~>(.*?)$", "$1")
            CurrentReplaceText.Text = Regex.Replace(CurrentPatternKey.GetValue(CurrentSelectionName.Text), "^(.*?)<~>(.*?)$", "$2")
            CurrentPatternName.Text = CurrentSelectionName.Text
            ' The edit boxes start as a copy of the active pattern.
            CurrentFindString.Text = CurrentFindText.Text
            CurrentReplaceString.Text = CurrentReplaceText.Text
            SavedSettingsComboBox.SelectedItem = CurrentSelectionName.Text
            CurrentPatternKey.Close()
            SavedPatternsKey.Close()
        End If
    End Sub
    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Form.ActiveForm.Close()
    End Sub
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Dim SavedPatternsKey As RegistryKey
        Dim ValueList As String()
        Dim Item As String
        SavedPatternsKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\QwikChangeSettings", True)
        ' SetValue replaces a value of the same name, so saving under an existing name overwrites
        ' it and a new name adds an entry.
        SavedPatternsKey.SetValue(CurrentPatternName.Text, CurrentFindString.Text & "<~>" & CurrentReplaceString.Text)
        SavedSettingsComboBox.Items.Clear()
        ValueList = SavedPatternsKey.GetValueNames
        For Each Item In ValueList
            SavedSettingsComboBox.Items.Add(Item)
        Next
        SavedPatternsKey.Close()
    End Sub
    Private Sub SavedSettingsComboBox_Click(sender As Object, e As EventArgs) Handles SavedSettingsComboBox.SelectedIndexChanged
        ' This only fills the edit boxes; the active pattern used by Test changes only when Select
        ' is pressed.
        CurrentPatternName.Text = SavedSettingsComboBox.SelectedItem
        Dim SettingsKey As RegistryKey
        SettingsKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\QwikChangeSettings")
        Dim CurrentPattern As String
        CurrentPattern = SettingsKey.GetValue(CurrentPatternName.Text)
        SettingsKey.Close()
        CurrentFindString.Text = Regex.Replace(CurrentPattern, "^(.*?)<~>(.*?)$", "$1")
        CurrentReplaceString.Text = Regex.Replace(CurrentPattern, "^(.*?)<~>(.*?)$", "$2")
    End Sub
    Private Sub SelectButton_Click(sender As Object, e As EventArgs) Handles SelectButton.Click
        Dim CurrentPatternKey As RegistryKey
        CurrentPatternKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\QwikChange", True)
        ' The edit boxes are copied into the active fields first, and the registry value is then
        ' rewritten from those fields.
        CurrentSelectionName.Text = CurrentPatternName.Text
        CurrentFindText.Text = CurrentFindString.Text
        CurrentReplaceText.Text = CurrentReplaceString.Text
        Dim CurrentSelection As String
        CurrentSelection = CurrentPatternKey.GetValueNames()(0) ' This is a bit of a workaround until more presets are accumulated
        CurrentPatternKey.DeleteValue(CurrentSelection)                  ' deletes the current setting
        CurrentPatternKey.SetValue(CurrentSelectionName.Text, CurrentFindText.Text & "<~>" & CurrentReplaceText.Text)  ' Writes a new current setting to the registry as the
                                                                                                                            ' preset will always be overwritten with the new current settings
        CurrentPatternKey.Close()
    End Sub
    Private Sub TestButton_Click(sender As Object, e As EventArgs) Handles TestButton.Click
        Dim ReplacementString As String
        ReplacementString = TestStringText.Text
        ' The test uses the selected current pattern, not the edit boxes, so edits must be
        ' selected before they can be tested. An invalid find pattern shows its parse error.
        Try
            ' With Create Acronym, "Word" matches: [A-Z] takes "W", \w*? stretches to "ord" to
            ' reach $, and $1 gives "W".
            ReplacementString = Regex.Replace(ReplacementString, CurrentFindText.Text, CurrentReplaceText.Text)
        Catch ex As ArgumentException
            ReplacementString = ex.Message
        End Try
        MsgBox(ReplacementString)
    End Sub
    Private Sub TestStringText_Click(sender As Object, e As EventArgs) Handles TestStringText.Click
        ' Clicking the test box empties it so a new sample can be typed.
        TestStringText.Text = ""
    End Sub
    Private Sub ResetButton_Click(sender As Object, e As EventArgs) Handles ResetButton.Click
        Dim MyMessage As MsgBoxResult
        MyMessage = MsgBox("Reset deletes all saved settings and restores original presets. Continue?", MsgBoxStyle.OkCancel)
        ' Cancel leaves both registry keys and the form unchanged.
        If MyMessage = MsgBoxResult.Ok Then
            Dim SavedPatternsKey As RegistryKey
            Dim ValueList As String()
            Dim Item As String
            SavedPatternsKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\QwikChangeSettings", True)
            ' A missing saved key is skipped; Presets recreates it either way.
            If SavedPatternsKey IsNot Nothing Then
                ValueList = SavedPatternsKey.GetValueNames
                For Each Item In ValueList
                    SavedPatternsKey.DeleteValue(Item)
                Next
                SavedSettingsComboBox.Items.Clear()
                SavedPatternsKey.Close()
            End If
            Presets()
        End If
    End Sub
    Private Sub Presets()
        Dim PresetsKey As RegistryKey
        Dim PresetsValues As String()
        Dim PresetsListing As String
        ' This is where I set presets
        PresetsKey = My.Computer.Registry.CurrentUser.CreateSubKey("SOFTWARE\VB and VBA Program Settings\QwikChangeSettings")
        PresetsKey.SetValue("Create Acronym", "^([A-Z])\w*?\b\s?$<~>$1")
        PresetsKey.SetValue("Plate Number", "^.*?Plate (\d*?)$<~>$1")
        ' "1999 Title" gives $1 "1999" and $2 " Title", so the result is "/z11999/z0 Title
        ' (1999)".
        PresetsKey.SetValue("Year to End", "^(\d\d\d\d)(.*?)$<~>/z1$1/z0$2 ($1)")
        PresetsKey.SetValue("Year to Beginning", "^(.*?) \((\d\d\d\d)\)$<~>/z1$2/z0$1 ($2)")
        PresetsKey.SetValue("Remove Hidden Sort", "^/z1.*?/z0<~>")
        ' Doubled quotes in a VB literal are one quote character, so the replacement wraps $1 in
        ' real quotes.
        PresetsKey.SetValue("Italics to Quotes", "/i1(.*?)/i0<~>""$1""")
        PresetsKey.SetValue("Quotes to Italics", """(.*?)""<~>/i1$1/i0")
        ' "B, A (C D)" gives $1 "B", $2 "A", $3 "C", $4 "D", so the result is "D, C (A B)".
        PresetsKey.SetValue("Name (Old Name)", "^(.*?), (.*?) \((.*) (.*?)\)$<~>$4, $3 ($2 $1)")
        ' Add new presets here
        SavedSettingsComboBox.Items.Clear()
        ' This reads the Presets into the user's settings combo box.
        PresetsValues = PresetsKey.GetValueNames
        For Each PresetsListing In PresetsValues
            SavedSettingsComboBox.Items.Add(PresetsListing)
        Next
        ' Then this sets the current key as the first preset
        Dim CurrentPatternKey As RegistryKey
        ' Load and Select read only the first value of this key, so its old values are removed
        ' first.
        My.Computer.Registry.CurrentUser.DeleteSubKey("SOFTWARE\VB and VBA Program Settings\QwikChange", False)
        CurrentPatternKey = My.Computer.Registry.CurrentUser.CreateSubKey("SOFTWARE\VB and VBA Program Settings\QwikChange")
        ' This is the same value as the Create Acronym preset, so the active pattern starts as
        ' that preset.
        CurrentPatternKey.SetValue("Create Acronym", "^([A-Z])\w*?\b\s?$<~>$1")
        ' Set default display boxes
        CurrentSelectionName.Text = "Create Acronym"
        CurrentFindText.Text = "^([A-Z])\w*?\b\s?$"
        CurrentReplaceText.Text = "$1"
        CurrentPatternName.Text = "Create Acronym"
        CurrentFindString.Text = "^([A-Z])\w*?\b\s?$"
        CurrentReplaceString.Text = "$1"
        ' This triggers the selection handler, which reloads the same text from the saved key.
        SavedSettingsComboBox.SelectedItem = "Create Acronym"
        CurrentPatternKey.Close()
        PresetsKey.Close()
    End Sub
End Class
