Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' Drives a form as a user does: shows it, fills its boxes, clicks its buttons and answers its
''' message boxes. Each test starts from a registry without the programs' four keys.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Public Const Root As String = "SOFTWARE\VB and VBA Program Settings\"
    Private ReadOnly Forms As New List(Of Form)

    Public Sub New()
        For Each Name As String In {"SuffixEditorSettings", "SuffixEditor", "QwikChangeSettings", "QwikChange"}
            Registry.CurrentUser.DeleteSubKey(Root & Name, False)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each F As Form In Forms
            F.Dispose()
        Next
    End Sub

    Protected Function Shown(F As Form) As Form
        Forms.Add(F)
        F.Show()
        Application.DoEvents()
        Return F
    End Function

    Protected Shared Sub Seed(KeyName As String, ParamArray NamesAndValues As String())
        Dim Key As RegistryKey = Registry.CurrentUser.CreateSubKey(Root & KeyName)
        For I As Integer = 0 To NamesAndValues.Length - 1 Step 2
            Key.SetValue(NamesAndValues(I), NamesAndValues(I + 1))
        Next
    End Sub

    ''' <summary>The key's values as sorted "name=value" lines joined by "|", or Nothing.</summary>
    Protected Shared Function Dump(KeyName As String) As String
        Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey(Root & KeyName)
        If Key Is Nothing Then Return Nothing
        Return String.Join("|", Key.GetValueNames().OrderBy(Function(N) N).Select(Function(N) N & "=" & Key.GetValue(N)))
    End Function

    Protected Shared Function Listed(F As Form) As String
        Return String.Join("|", CType(F.Controls("SavedSettingsComboBox"), ComboBox).Items.Cast(Of String).OrderBy(Function(N) N))
    End Function

    ''' <summary>The Current Selection, Current Find and Current Replace labels.</summary>
    Protected Shared Function Labels(F As Form) As String
        Return F.Controls("CurrentSelectionName").Text & "|" & F.Controls("CurrentFindText").Text & "|" & F.Controls("CurrentReplaceText").Text
    End Function

    ''' <summary>The Pattern Name, Find Text and Replace Text boxes.</summary>
    Protected Shared Function Boxes(F As Form) As String
        Return F.Controls("CurrentPatternName").Text & "|" & F.Controls("CurrentFindString").Text & "|" & F.Controls("CurrentReplaceString").Text
    End Function

    Protected Shared Sub Fill(F As Form, Name As String, Find As String, Replace As String)
        F.Controls("CurrentPatternName").Text = Name
        F.Controls("CurrentFindString").Text = Find
        F.Controls("CurrentReplaceString").Text = Replace
    End Sub

    Protected Shared Sub Choose(F As Form, Name As String)
        CType(F.Controls("SavedSettingsComboBox"), ComboBox).SelectedItem = Name
    End Sub

    ''' <summary>Saves a pattern "Mine", then makes the chosen one active: the state that Reset meets.</summary>
    Protected Shared Sub SaveMineAndSelect(F As Form, Chosen As String)
        Fill(F, "Mine", "^(a)$", "$1")
        Click(F, "SaveButton")
        Choose(F, Chosen)
        Click(F, "SelectButton")
    End Sub

    Protected Shared Sub Click(F As Form, Name As String)
        CType(F.Controls(Name), Button).PerformClick()
    End Sub

    Protected Shared Sub ClickTestBox(F As Form)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F.Controls("TestStringText"), {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks the button, answers the message box it opens and returns its text.</summary>
    Protected Shared Function Answer(F As Form, ButtonName As String, Result As DialogResult) As String
        Dim Text As String = Nothing
        Dim Watch As New Timer With {.Interval = 50}
        AddHandler Watch.Tick,
            Sub()
                For Each Open As Form In Application.OpenForms
                    Dim Message As FieldInfo = Open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    If Message IsNot Nothing Then
                        Watch.Stop()
                        Text = Message.GetValue(Open)
                        Open.DialogResult = Result
                        Exit For
                    End If
                Next
            End Sub
        Watch.Start()
        Click(F, ButtonName)
        Watch.Dispose()
        Return Text
    End Function

    ''' <summary>Starts the program through its own entry point, clicks OK once its window is
    ''' active and returns whether the program ended through that click.</summary>
    Protected Shared Function OkEnds(Program As Assembly) As Boolean
        Dim Clicked As Boolean = False
        Dim Ticks As Integer = 0
        Dim Watch As New Timer With {.Interval = 100}
        AddHandler Watch.Tick,
            Sub()
                Ticks += 1
                If Form.ActiveForm IsNot Nothing Then
                    Watch.Stop()
                    Clicked = True
                    Click(Form.ActiveForm, "OKButton")
                ElseIf Ticks > 100 Then
                    Watch.Stop()
                    Application.OpenForms(0).Close()
                End If
            End Sub
        Watch.Start()
        Program.EntryPoint.Invoke(Nothing, Nothing)
        Watch.Dispose()
        Return Clicked AndAlso Application.OpenForms.Count = 0
    End Function
End Class
