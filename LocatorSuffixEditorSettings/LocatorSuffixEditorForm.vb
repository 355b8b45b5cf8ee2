' This form edits named regular-expression patterns stored as string values under the current
' user's SuffixEditorSettings registry key, and keeps one active pattern as the only value under
' the SuffixEditor key. It has two sets of labels: the Pattern/FindString/ReplaceString controls
' show the entry picked in the combo box, and the Selection/FindText/ReplaceText controls show the
' active pattern. Save, Delete and Reset change the stored list, and Select copies the picked
' entry into the active set and writes it to SuffixEditor. When the settings key is missing, Load
' calls Presets to create three default patterns. The replacement is always "$1", so each pattern
' must capture its result in group 1.
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Microsoft.Win32


Public Class LocatorSuffixEditorForm


    ''' <summary>
    ''' Removes the stored value named by the combo selection, rebuilds the list from what remains,
    ''' and loads the first remaining name into the labels; if nothing remains, the labels keep
    ''' their old text.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click

        'If there's no SuffixEditorSettings key, exit
        Dim Setting As RegistryKey
        ' Opened writable because DeleteValue needs write access.
        Setting = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\SuffixEditorSettings", True)

        If Setting IsNot Nothing Then
            Dim strValueNames() As String
            strValueNames = Setting.GetValueNames()

            'Delete selected key
            For Each strValueName As String In strValueNames
                If strValueName = SavedSettingsComboBox.SelectedItem Then
                    Setting.DeleteValue(strValueName)

                End If
            Next

            SavedSettingsComboBox.Items.Clear()
            Dim s() As String
            s = Setting.GetValueNames
            For Each name As String In s
                SavedSettingsComboBox.Items.Add(name)
            Next

            If Setting.GetValueNames().Length > 0 Then
                CurrentSelectionName.Text = Setting.GetValueNames()(0)
                CurrentFindString.Text = Setting.GetValue(CurrentSelectionName.Text)
                CurrentReplaceString.Text = "$1"
                CurrentPatternName.Text = CurrentSelectionName.Text
                ' Changing the selection raises SelectedIndexChanged, which reloads the find
                ' string for this name from the registry.
                SavedSettingsComboBox.SelectedItem = CurrentSelectionName.Text
            End If
            Setting.Close()

        End If

    End Sub


    Private Sub LocatorSuffixEditorForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Setting As RegistryKey
        Setting = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\SuffixEditorSettings")
        If Setting Is Nothing Then 'if ain't exist then I call the presets
            Presets()
        Else
            For Each name As String In Setting.GetValueNames
                SavedSettingsComboBox.Items.Add(name)
            Next

            Dim Editor As RegistryKey
            Editor = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\SuffixEditor")


            ' SelectButton and Presets keep a single value here, so index 0 is the active pattern.
            CurrentSelectionName.Text = Editor.GetValueNames()(0)
            CurrentFindText.Text = Editor.GetValue(CurrentSelectionName.Text)
            CurrentReplaceText.Text = "$1"
            CurrentPatternName.Text = CurrentSelectionName.Text
            CurrentFindString.Text = CurrentFindText.Text
            CurrentReplaceString.Text = "$1"
            ' This raises the selection handler, so the find-string label is reloaded from the
            ' saved list for this name.
            SavedSettingsComboBox.SelectedItem = CurrentSelectionName.Text
            Editor.Close()
            Setting.Close()


        End If
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        ' This closes whichever form is active at the moment.
        Form.ActiveForm.Close()
    End Sub

    ''' <summary>
    ''' After confirmation, clears every saved value and calls Presets, which writes the three
    ''' defaults and makes "Note Number" active again.
    ''' </summary>
    Private Sub ResetButton_Click(sender As Object, e As EventArgs) Handles ResetButton.Click

        Dim MyMessage As MsgBoxResult
        MyMessage = MsgBox("Reset deletes all saved settings and restores original presets. Continue?", MsgBoxStyle.OkCancel)
        ' Cancel leaves every saved pattern untouched.
        If MyMessage = MsgBoxResult.Ok Then
            Dim Setting As RegistryKey
            Setting = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\SuffixEditorSettings", True)

            If Setting IsNot Nothing Then
                Dim strValueNames() As String
                strValueNames = Setting.GetValueNames()

                For Each strValueName As String In strValueNames
                    Setting.DeleteValue(strValueName)
                Next

                SavedSettingsComboBox.Items.Clear()
                Setting.Close()
            End If

            Presets()
        End If


    End Sub


    ''' <summary>
    ''' SetValue overwrites any value with the same name, so saving under an existing name updates
    ''' that pattern. Only the find string is stored.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        Dim Setting As RegistryKey
        Setting = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\SuffixEditorSettings", True)

        Setting.SetValue(CurrentPatternName.Text, CurrentFindString.Text)


        SavedSettingsComboBox.Items.Clear()
        Dim s() As String
        s = Setting.GetValueNames
        For Each name As String In s
            SavedSettingsComboBox.Items.Add(name)
        Next
        Setting.Close()

    End Sub


    ''' <summary>
    ''' Runs whenever the combo selection changes, and copies the picked name and its stored pattern
    ''' into the editing labels.
    ''' </summary>
    Private Sub SavedSettingsComboBox_Click(sender As Object, e As EventArgs) Handles SavedSettingsComboBox.SelectedIndexChanged
        CurrentPatternName.Text = SavedSettingsComboBox.SelectedItem
        Dim Setting As RegistryKey
        Setting = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\SuffixEditorSettings")
        CurrentFindString.Text = Setting.GetValue(CurrentPatternName.Text)
        Setting.Close()
        CurrentReplaceString.Text = "$1"

    End Sub

    ''' <summary>
    ''' Makes the entry being edited the active pattern, both on screen and in the SuffixEditor key.
    ''' </summary>
    Private Sub SelectButton_Click(sender As Object, e As EventArgs) Handles SelectButton.Click
        Dim Editor As RegistryKey
        Editor = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\VB and VBA Program Settings\SuffixEditor", True)
        CurrentSelectionName.Text = CurrentPatternName.Text
        CurrentFindText.Text = CurrentFindString.Text
        CurrentReplaceText.Text = CurrentReplaceString.Text

        Dim ValToDelete As String
        ' The old value is removed first so the key holds one value. For example, selecting "Plate
        ' Number" replaces the previous value with "Plate Number" = "^.*?Plate (\d*?)$".
        ValToDelete = Editor.GetValueNames()(0)
        Editor.DeleteValue(ValToDelete)
        Editor.SetValue(CurrentSelectionName.Text, CurrentFindText.Text)
        Editor.Close()

    End Sub


    ''' <summary>
    ''' Tests the active pattern shown in the labels, not the text being edited. For example,
    ''' "^.*?Plate (\d*?)$" on "Fig Plate 12" gives "12". An invalid pattern shows its parse error.
    ''' </summary>
    Private Sub TestButton_Click(sender As Object, e As EventArgs) Handles TestButton.Click

        Dim OutPutString As String
        OutPutString = TestStringText.Text
        Try
            ' Replace acts on every match; the anchored presets match the whole text. If nothing
            ' matches, the text is returned unchanged.
            OutPutString = Regex.Replace(OutPutString, CurrentFindText.Text, CurrentReplaceText.Text)
        Catch ex As ArgumentException
            OutPutString = ex.Message
        End Try
        MsgBox(OutPutString)
    End Sub


    Private Sub TestStringText_Click(sender As Object, e As EventArgs) Handles TestStringText.Click
        ' Each click on the box clears it, so a test string has to be typed fresh.
        TestStringText.Text = ""
    End Sub


    ''' <summary>
    ''' Creates the settings key if needed and writes three default patterns; other saved values
    ''' remain. It then makes "Note Number" active.
    ''' </summary>
    Private Sub Presets()
        Dim Setting As RegistryKey
        Setting = My.Computer.Registry.CurrentUser.CreateSubKey("SOFTWARE\VB and VBA Program Settings\SuffixEditorSettings")
        ' For example, "3nn7" gives "7": the digits "3" are matched, "nn" is consumed, and the
        ' rest is group 1.
        Setting.SetValue("Note Number", "^\d*?nn?(.*?)$")
        Setting.SetValue("Plate Number", "^.*?Plate (\d*?)$")
        ' For example, "Intro.txt" gives "Intro": the lazy word group grows until a dot follows
        ' it.
        Setting.SetValue("Chapter", "^.*?(\w*?)\..*?$")
        SavedSettingsComboBox.Items.Clear()
        Dim s() As String
        s = Setting.GetValueNames
        For Each name As String In s
            SavedSettingsComboBox.Items.Add(name)
        Next


        Dim Editor As RegistryKey
        ' The SuffixEditor key must hold exactly one value, so its old values go first.
        My.Computer.Registry.CurrentUser.DeleteSubKey("SOFTWARE\VB and VBA Program Settings\SuffixEditor", False)
        Editor = My.Computer.Registry.CurrentUser.CreateSubKey("SOFTWARE\VB and VBA Program Settings\SuffixEditor")
        Editor.SetValue("Note Number", "^\d*?nn?(.*?)$")
        CurrentSelectionName.Text = "Note Number"
        CurrentFindText.Text = "^\d*?nn?(.*?)$"
        CurrentReplaceText.Text = "$1"
        CurrentPatternName.Text = "Note Number"
        CurrentFindString.Text = "^\d*?nn?(.*?)$"
        CurrentReplaceString.Text = "$1"
        ' This triggers the selection handler, which reads back the same pattern just written.
        SavedSettingsComboBox.SelectedItem = "Note Number"
        Editor.Close()
        Setting.Close()


    End Sub
End Class
