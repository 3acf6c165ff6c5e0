Imports System.Windows.Forms
Module NewScene
    Public CurrentScene As String
    Public NewScene As String
    ''' <summary>
    ''' Position is the number of characters before ".ics", matched in any case. For "C:\a\b.ics",
    ''' InStr gives 7, Position 6 and Left "C:\a\b". Without ".ics", Position is -1 and Left throws.
    ''' </summary>
    Public Length, Position As Integer
    Public PageIndex As Integer
    ' 
    ' Function Name: CreateNewScene
    ' Purpose: Create new scene 
    Public Sub CreateNewScene()

        ' Saves the active page as the original path plus the resource suffix, then reopens the
        ' original file. Refresh repaints the status label before the save blocks the UI thread.
        objForm.lblStatus.Text = My.Resources.IDS_SB_CREATING_NEW_SCENE
        objForm.Refresh()

        ' Get the current scene full name
        CurrentScene = objAppPage.FullName.ToString()
        ' Get the index pf "." which helps to get the path of the scene for saving the new scene
        Position = InStr(LCase(CurrentScene), ".ics") - 1

        ' Get the folder, where the scene is saved
        NewScene = Left(CurrentScene, Position)

        ' Get the file name 
        NewScene = NewScene & My.Resources.IDS_STR_NEW_SCENE_NAME

        ' To open the pagewhile assembling, get the page index
        PageIndex = objApp.ActivePage.Index

        ' Save the scene, save the scene
        objApp.ActivePage.SaveAs(NewScene)
        ' Open the page, using the "Add" method of the Pages collection
        objApp.Pages.Add(CurrentScene)

    End Sub

    ' 
    ' Function Name: saveScene
    ' Purpose: To choose new save location

    Public Function SaveScene() As String
        Dim sNewScene As String
        ' Show the savefile dialog box 
        Dim dlgSave As SaveFileDialog

        ' An empty string means no name was chosen, and callers test its length. The message box
        ' answer is not read, so OK and Cancel both return empty.
        sNewScene = String.Empty

        dlgSave = New SaveFileDialog
        dlgSave.Filter = My.Resources.IDS_SAVEFILE_TYPE

        dlgSave.FileName = My.Resources.IDS_SCENE_FILENAME

        If dlgSave.ShowDialog = DialogResult.OK Then
            sNewScene = dlgSave.FileName
        Else
            ' allow for canceling the save activity
            MessageBox.Show(My.Resources.IDS_MB_SAVE_SCENE_ERROR_PLEASE_SAVE, My.Resources.IDS_MB_SAVE_SCENE_ERROR_TITLE, MessageBoxButtons.OKCancel)
        End If


        SaveScene = sNewScene

    End Function

    ' 
    ' Function Name: SaveOriginal
    ' Purpose: saving original scene
    Public Function SaveOriginal() As Boolean

        ' False when no file name was chosen or when saving under the chosen name failed.
        Dim bSuccess As Boolean = True

        objForm.lblStatus.Text = My.Resources.IDS_SB_SAVING_ORIGINAL_SCENE
        objForm.Refresh()

        ' An empty full name means the scene was never saved. Both branches ask for a name and
        ' differ only in the message shown.
        CurrentScene = objApp.ActivePage.FullName.ToString()
        PageIndex = objApp.ActivePage.Index
        ' Clears earlier Err state, since the catch below reports Err.Number, Description and
        ' Source.
        Err.Clear()

        ' if the scene is blank or new, we want to save the scene
        If Len(CurrentScene) = 0 Then
            MsgBox(My.Resources.IDS_MB_SAVE_SCENE_1 & Environment.NewLine & My.Resources.IDS_MB_SAVE_SCENE_2 & Environment.NewLine & My.Resources.IDS_MB_SAVE_SCENE_3, MsgBoxStyle.Information, My.Resources.IDS_MB_SAVE_SCENE_TITLE)
            CurrentScene = SaveScene()
            If Len(CurrentScene) = 0 Then
                bSuccess = False
            Else
                Try
                    ' save as the given name
                    objApp.ActivePage.SaveAs(CurrentScene)
                Catch excError As Exception
                    ' error saving this scene
                    MessageBox.Show(My.Resources.IDS_MB_SAVE_SCENE_FAIL_1 & Environment.NewLine & My.Resources.IDS_MB_SAVE_SCENE_FAIL_2 & Environment.NewLine & My.Resources.IDS_MB_SAVE_SCENE_FAIL_3, My.Resources.IDS_MB_SAVE_SCENE_FAIL_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    bSuccess = False
                End Try
            End If
            ' a scene has been passed in so check to see if it is the master or not
            ' if it is the master (the first scene), save under a different name
        Else
            MessageBox.Show(My.Resources.IDS_MB_SAVE_SCENE_MASTER_1 & Environment.NewLine & My.Resources.IDS_MB_SAVE_SCENE_MASTER_2, My.Resources.IDS_MB_SAVE_SCENE_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            CurrentScene = SaveScene()
            If Len(CurrentScene) = 0 Then
                bSuccess = False
            Else
                Try
                    ' save as the given name
                    objApp.ActivePage.SaveAs(CurrentScene)
                Catch excError As Exception
                    ' error saving this scene
                    MessageBox.Show(My.Resources.IDS_MB_ERROR_NUMBER & Err.Number & Environment.NewLine & My.Resources.IDS_MB_ERROR_DESCRIPTION & Err.Description & Environment.NewLine & My.Resources.IDS_MB_ERROR_SOURCE & Err.Source)
                    bSuccess = False
                End Try
            End If
        End If

        ' error checking statement
        SaveOriginal = bSuccess

    End Function
End Module
