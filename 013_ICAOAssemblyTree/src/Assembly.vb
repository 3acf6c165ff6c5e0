' Writes a text report of the active document's assembly structure, one shape path per line.
' SetFilePath picks and test-opens the output file. CreateAssembly then opens the writer stored in
' m_Assembly, writes a header and starts ParseAssembly at the root shape with an empty path and
' level 0. ParseAssembly recurses through assembly and sub-part containers, building
' backslash-separated paths, and passes each line to PrintFilePath, which applies the depth limit
' and counts the lines it prints. That count feeds back into ParseAssembly's choice between a full
' parent path and a space indent, so the order of recursion and printing shapes the layout.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports IronCAD = DordaTra.EyeShapeComponentTypes

Module Assembly

    ''' <summary>
    ''' Shared by every routine here: the options, the writer opened in CreateAssembly, and the
    ''' counters that ParseAssembly reads while PrintFilePath updates them.
    ''' </summary>
    Public m_Assembly As New AssemInfo()
    Public m_strAppPath As String
    Public m_strInitialPath As String
    Public m_strAssemblyFile As String
    Public m_objApp As Object

    Public Sub SetFilePath(ByRef objForm As UIForm)

        Dim objDialog As New SaveFileDialog

        objDialog.Title = My.Resources.IDS_OPEN_DIALOG_TITLE
        objDialog.InitialDirectory = m_strAppPath
        objDialog.FileName = "Assembly.txt"
        objDialog.Filter = My.Resources.IDS_OPEN_DIALOG_FILTER
        objDialog.DefaultExt = "*.txt"

        objDialog.ShowDialog()

        m_Assembly.strAssemblyFile = objDialog.FileName
        objForm.m_txtOutputFile.Text = m_Assembly.strAssemblyFile

        ' A cancelled dialog leaves FileName empty, so the default file in the application folder
        ' is used.
        If Len(m_Assembly.strAssemblyFile) = 0 Then
            m_Assembly.strAssemblyFile = m_strAppPath & "\Assembly.txt"
            objForm.m_txtOutputFile.Text = m_Assembly.strAssemblyFile
            Exit Sub
        End If

        ' A bare default name with no folder is compared without regard to case and is placed in
        ' the application folder.
        If LCase(m_Assembly.strAssemblyFile) = "assembly.txt" Then
            m_Assembly.strAssemblyFile = m_strAppPath & "\Assembly.txt"
            objForm.m_txtOutputFile.Text = m_Assembly.strAssemblyFile
            Exit Sub
        End If

        Dim objWriter As System.IO.StreamWriter = Nothing
        Try
            ' Opening a StreamWriter creates or truncates the file. Any failure is swallowed and
            ' leaves objWriter as Nothing.
            objWriter = New System.IO.StreamWriter(m_Assembly.strAssemblyFile)
        Catch
        End Try
        If Not objWriter Is Nothing Then
            objWriter.Close()
        Else
            System.Windows.Forms.MessageBox.Show(My.Resources.IDS_MB_INVALID_OUTPUT_FILE_1 + m_Assembly.strAssemblyFile + My.Resources.IDS_MB_INVALID_OUTPUT_FILE_2, My.Resources.IDS_MB_INVALID_OUTPUT_FILE_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Re-shows the dialog recursively until a writable file is chosen or the dialog is
            ' cancelled.
            SetFilePath(objForm)
        End If

    End Sub

    Public Sub CreateAssembly()

        Dim strDocName As String
        strDocName = m_objApp.ActivePage.FullName()

        ' When FullName is empty, the page's plain Name is used in the header instead.
        If Len(strDocName) = 0 Then
            strDocName = m_objApp.ActivePage.Name()
        End If

        Dim dtmCur As DateTime
        ' Counters are reset on each run because they live in the shared m_Assembly and would
        ' otherwise carry over from a previous report.
        m_Assembly.lngPartNumber = 0
        m_Assembly.lngPathsPrinted = 0
        dtmCur = Date.Now

        Try
            ' Makes sure the target folder exists so the writer can open the file.
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(m_Assembly.strAssemblyFile))
            m_Assembly.objWriter = New System.IO.StreamWriter(m_Assembly.strAssemblyFile)
            PrintFileString(My.Resources.IDS_ASSEMBLY_STRUTURE.Replace("##NAME##", strDocName).Replace("##DAY##", dtmCur.ToShortDateString()).Replace("##TIME##", dtmCur.ToShortTimeString()))
            ' The root starts with an empty path, so the top-level children print without a
            ' leading parent.
            ParseAssembly(m_objApp.ActivePage.Shape(), "", 0)

            If m_Assembly.bPrintPartNum Then
                PrintFileString(Environment.NewLine)
                PrintFileString(My.Resources.IDS_STATISTICS)
                PrintFileString(My.Resources.IDS_TOTAL_PATS & m_Assembly.lngPartNumber)
            End If

            m_Assembly.objWriter.Close()

        Catch excError As Exception
            MessageBox.Show(My.Resources.IDS_MB_ERROR_WRITING_FILE & m_Assembly.strAssemblyFile & Environment.NewLine & My.Resources.IDS_MB_ERROR_WRINTING_FILE_DESC & excError.Message, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Public Sub ParseAssembly(ByVal objShape As Object, ByVal strPath As String, ByVal lngLevel As Integer)

        Dim objAssemblyItem As Object
        Dim strAssemShapeName As String
        Dim lngAssemShapeLevel As Integer
        Dim strNewShapePath As String
        Dim strPrintPath As String
        Dim strSubShapePath As String
        Dim i As Integer
        Dim lngLastPathsPrinted As Integer

        strNewShapePath = strPath

        ' The first branch handles an assembly and recurses into its children. The second handles
        ' a sub-part container. Anything else is a single part printed as one line.
        If objShape.Components(IronCAD.CTAssemblies).Count > 0 Then
            'This is an assembly.  Retrieve all the items in it.

            Dim objShapes As Object
            ' Only the first assembly component's shapes are walked.
            objShapes = objShape.Components(IronCAD.CTAssemblies).Item(1).Shapes

            For i = 1 To objShapes.Count
                lngAssemShapeLevel = lngLevel + 1

                If i = 1 Then
                    ' Records the printed-line count at the first child. Later children compare
                    ' against it to see whether anything has been printed since.
                    lngLastPathsPrinted = m_Assembly.lngPathsPrinted
                End If

                objAssemblyItem = objShapes.Item(i)
                strAssemShapeName = objAssemblyItem.Name

                ' Explode lines are skipped entirely; they are neither recursed into nor counted.
                If Not objAssemblyItem.IsExplodeLine Then

                    If Not m_Assembly.bDisplayFullPaths Then

                        ' The full parent path is kept until some line has been printed. After
                        ' that, the parent is replaced by spaces of the same length so the child
                        ' lines up under the line above. For example, with strPath "Top\", child A
                        ' gives "Top\A\"; once a line is out, child B gives "    B\".
                        If i = 1 Or lngLastPathsPrinted = m_Assembly.lngPathsPrinted Then
                            'First path in the list, just add a '/'

                            strNewShapePath = strPath & strAssemShapeName & "\"

                        Else
                            'Not a new parent level, add the proper number of spaces.

                            strNewShapePath = GetIndentFromString(strPath) & strAssemShapeName & "\"

                        End If

                    Else

                        'Printing as file path, always add a complete new path.
                        strNewShapePath = strPath & strAssemShapeName & "\"

                    End If

                    'Recurse on the object.
                    ParseAssembly(objAssemblyItem, strNewShapePath, lngAssemShapeLevel)

                End If

            Next

        ElseIf objShape.Components(IronCAD.CTSubParts).Count > 0 Then
            ' A sub-part container counts as a single part, whatever it holds.
            m_Assembly.lngPartNumber = CInt(m_Assembly.lngPartNumber + 1)
            If m_Assembly.bListPartsOnly Then
                'Subpart that we're not worried about, end recursion.
                strPrintPath = Left(strNewShapePath, Len(strNewShapePath) - 1)
                PrintFilePath(strPrintPath, lngLevel)
            Else
                'Is a subpart, that we do want to show.  Show small on the subpart container.

                Dim objShapes As Object
                objShapes = objShape.Components(IronCAD.CTSubParts).Item(1).Shapes

                For i = 1 To objShapes.Count
                    objAssemblyItem = objShapes.Item(i)
                    lngAssemShapeLevel = lngLevel + 1

                    ' With bDisplaySubParts off, every child is printed as a plain line. With it
                    ' on, only children that have no sub-parts of their own are printed here; the
                    ' others take the next branch and recurse.
                    If Not m_Assembly.bDisplaySubParts Or objAssemblyItem.Components(IronCAD.CTSubParts).Count = 0 Then
                        strAssemShapeName = objAssemblyItem.Name

                        If Not m_Assembly.bDisplayFullPaths Then

                            ' Here the indent depends only on the position in the list, not on the
                            ' printed count. The first child prints as "Top\A\x", and later ones
                            ' print as six spaces followed by their name.
                            If i = 1 Then
                                'First path in the list, just add a '/'
                                strPrintPath = strNewShapePath & strAssemShapeName
                            Else
                                'Not a new parent level, add the proper number of spaces.
                                strPrintPath = GetIndentFromString(strNewShapePath) & strAssemShapeName
                            End If

                        Else
                            strPrintPath = strNewShapePath & strAssemShapeName
                        End If

                        ' Leaves are printed at the child level, so the depth limit applies to
                        ' them one level below the container.
                        PrintFilePath(strPrintPath, lngAssemShapeLevel)

                    ElseIf m_Assembly.bDisplaySubParts And objAssemblyItem.Components(IronCAD.CTSubParts).Count > 0 Then

                        If i = 1 Then
                            lngLastPathsPrinted = m_Assembly.lngPathsPrinted
                        End If

                        strAssemShapeName = objAssemblyItem.Name

                        If Not m_Assembly.bDisplayFullPaths Then

                            ' strPath already ends with this container's name, because the caller
                            ' appended it. So the nested container's path extends the current one.
                            If i = 1 Or lngLastPathsPrinted = m_Assembly.lngPathsPrinted Then
                                'First path in the list, just add a '/'
                                strSubShapePath = strPath & strAssemShapeName & "\"
                            Else
                                'Not a new parent level, add the proper number of spaces.
                                strSubShapePath = GetIndentFromString(strPath) & strAssemShapeName & "\"
                            End If

                        Else

                            'Printing as file path, always add a complete new path.
                            strSubShapePath = strPath & strAssemShapeName & "\"

                        End If

                        ParseAssembly(objAssemblyItem, strSubShapePath, lngAssemShapeLevel)

                    End If

                Next i
            End If

        Else
            'Bottom level file.
            m_Assembly.lngPartNumber = CInt(m_Assembly.lngPartNumber + 1)
            ' Bottom-level part: its path was fully built by the caller. Only the trailing
            ' backslash is removed before printing.
            strPrintPath = Left(strNewShapePath, Len(strNewShapePath) - 1)
            PrintFilePath(strPrintPath, lngLevel)

        End If

    End Sub

    ''' <summary>
    ''' Returns one space per character of the input, so a path becomes an indent of equal width.
    ''' "Top\A\" gives six spaces, and an empty string gives an empty result.
    ''' </summary>
    Public Function GetIndentFromString(ByVal strString As String) As String

        Dim lngLength As Integer
        Dim lngCounter As Integer
        Dim strIndent As String

        strIndent = String.Empty
        lngLength = Len(strString)

        For lngCounter = 1 To lngLength
            strIndent = strIndent & " "
        Next

        GetIndentFromString = strIndent

    End Function

    ''' <summary>
    ''' Lines deeper than the limit are neither written nor counted. Because the count drives
    ''' indentation in ParseAssembly, hidden lines do not switch later siblings to the indented
    ''' form. The root's children are level 1.
    ''' </summary>
    Public Sub PrintFilePath(ByVal strPath As String, ByVal lngLevel As Integer)

        If m_Assembly.bLimitTreeDepth Then
            If lngLevel <= m_Assembly.lngTreeDepthLimit Then
                PrintFileString(strPath)
                m_Assembly.lngPathsPrinted = CInt(m_Assembly.lngPathsPrinted + 1)
            End If
        Else
            PrintFileString(strPath)
            m_Assembly.lngPathsPrinted = CInt(m_Assembly.lngPathsPrinted + 1)
        End If

    End Sub

    ''' <summary>
    ''' Requires the writer opened by CreateAssembly. The argument is written in its text form
    ''' followed by a line break.
    ''' </summary>
    Public Sub PrintFileString(ByVal strString As Object)

        m_Assembly.objWriter.WriteLine(strString)

    End Sub

End Module
