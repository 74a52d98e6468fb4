Partial Module General

    ''' <summary>
    ''' When the array is Nothing, it becomes a one-element array holding the item. Errors are shown
    ''' in a message box rather than raised.
    ''' </summary>
    Public Sub AddItemToArray(ByRef TheArray() As Object, ByVal Item As Object)
        On Error GoTo Err_Handler

        Dim i As Integer
        Dim temp() As Object

        If TheArray Is Nothing Then
            ReDim TheArray(0)
            TheArray(0) = Item
        Else
            temp = TheArray
            ' The new upper bound equals the old length, giving one extra slot; a 3-item array
            ' becomes indices 0 to 3.
            ReDim TheArray(temp.Length)
            For i = 0 To temp.Length - 1
                TheArray(i) = temp(i)
            Next

            ' After the loop, i equals the old length, which is the new last slot.
            TheArray(i) = Item
        End If
        Exit Sub

    Err_Handler:
        MsgBox("AddItemToArray:  " & Err.Description)

    End Sub


    Public Function JustNumbers(Input As Object, Optional AllowPeriods As Boolean = False, _
                        Optional AllowNegatives As Boolean = False, Optional AllowMathOperators As Boolean = False) As String
        'convert a string to only numbers and periods
        Dim ch As Char
        Dim sFinal As String = ""
        If TypeOf Input Is DBNull Then Input = ""
        Dim sInput As String = GStr(Input)
        For Index = 0 To sInput.Length - 1
            ch = sInput.Chars(Index)
            Try
                If Char.IsNumber(ch) Then sFinal &= ch
            Catch ex As Exception

            End Try
            Try
                If AllowPeriods And ch.ToString() = "." Then sFinal &= ch
            Catch ex As Exception

            End Try
            Try
                ' A minus sign is kept only before anything else is kept, so "-12" stays "-12" but
                ' "1-2" becomes "12" unless math operators are allowed, which keep every minus once.
                If AllowNegatives And Not AllowMathOperators And ch.ToString() = "-" And sFinal.Trim().Length = 0 Then sFinal &= ch
            Catch ex As Exception

            End Try
            Try
                If AllowMathOperators And (ch.ToString() = "!" Or ch.ToString() = "^" Or ch.ToString() = "*" _
                    Or ch.ToString() = "(" Or ch.ToString() = ")" Or ch.ToString = "/" Or ch.ToString() = "+" _
                    Or ch.ToString() = "-") Then sFinal &= ch
            Catch ex As Exception

            End Try
        Next
        Try
            ' A leading period gets a zero, so ".5" becomes "0.5".
            If Mid(sFinal, 1, 1) = "." Then sFinal = "0" & sFinal
        Catch ex As Exception

        End Try
        Return sFinal
    End Function

    Public Function JustNumbersFast(ByVal Input As String) As String
        Try
            ' Text that CInt cannot convert returns "0"; fractions are rounded, so "12.6" gives
            ' "13".
            Return CInt(Input)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function JustLetters(ByVal Input As String) As String
        'convert a string to only letters
        Dim sFinal As String = ""

        For Index = 0 To Input.Length - 1
            If Char.IsLetter(Input.Chars(Index)) Then sFinal &= Input.Chars(Index)
        Next Index
        Return sFinal
    End Function

    Public Function SplitDelimitedLine(ByVal CurrentLine As String, ByVal Delimiter As String, ByVal Qualifier As String) As Collection
        'Analyse la chaine de caractère en fonction des délimiteurs et enregistre les données
        'dans la collection 'myarray'.
        'Gère les données délimitées par la Virgule, le Point Virgule, etc., et Qualifiées par
        'les guillemets (Par exemple, aaa,bbb,"ab, c",ddd) Ou encore Elle gère les fichiers
        'délimités par le <TAB> et qualifiés par rien (vide) (Par exemple,aaa<TAB>bbb<TAB>ab c,ddd)
        Dim wordbegin As Boolean
        Dim myarray As New Collection
        Dim intfieldcount As Integer
        Dim currentchar As Char

        Dim tmpstring As String
        wordbegin = True

        intfieldcount = 0
        tmpstring = ""
        For x = 1 To Len(CurrentLine)
            currentchar = Mid(CurrentLine, x, 1)
            Select Case currentchar
                Case Qualifier
                    If wordbegin Then
                        wordbegin = False
                    Else
                        wordbegin = True
                    End If
                Case Delimiter
                    ' A delimiter inside qualifiers is kept in the field, so aaa,"ab, c"
                    ' gives the fields aaa and ab, c.
                    If wordbegin Then 'delimiter outside quotes
                        myarray.Add(New MySection(tmpstring))
                        tmpstring = ""
                        intfieldcount = intfieldcount + 1
                    Else
                        tmpstring = tmpstring & currentchar
                    End If
                Case Else
                    tmpstring = tmpstring & currentchar
            End Select
        Next x
        ' If the line ends inside an unclosed qualifier, the text gathered since the last
        ' delimiter is not added as a field. An empty line yields one empty field.
        If wordbegin Then
            myarray.Add(New MySection(tmpstring))
        End If

        SplitDelimitedLine = myarray
    End Function


    Private Function GetBinaryCompareString(ByVal Input As String) As String

        Dim strTemp As String
        Dim lngIndex As Integer
        Dim lngLen As Integer
        strTemp = ""

        lngLen = Len(Input)

        For lngIndex = 1 To lngLen
            ' Each character is followed by a null character, so "ab" becomes "a", null, "b",
            ' null.
            strTemp = strTemp + Mid(Input, lngIndex, 1) + vbNullChar
        Next

        GetBinaryCompareString = strTemp

    End Function

    Public Function StringToByteArray(ByVal Input As String) As Byte()

        ' Encoding.Default is the machine's ANSI code page on .NET Framework, so the bytes depend
        ' on system settings.
        Dim ArrayOfBytes() As Byte

        'this var keeps the bytes array
        ArrayOfBytes = System.Text.Encoding.Default.GetBytes(Input)

        Return ArrayOfBytes
    End Function


    Public Sub DeleteFilesFromFolder(ByVal Folder_Path As String, Optional ByVal Silent As Boolean = False)
        ' Any failed delete is skipped without notice, so a locked file leaves its folder and
        ' parents in place.
        On Error Resume Next
        Dim FileItem As System.IO.FileInfo
        Dim DirItem As System.IO.DirectoryInfo
        Dim strFiles() As String
        Dim strFolders() As String
        Dim strFile As String
        Dim strFolder As String

        If System.IO.Directory.Exists(Folder_Path) Then
            strFiles = System.IO.Directory.GetFiles(Folder_Path)
            strFolders = System.IO.Directory.GetDirectories(Folder_Path)
            For Each strFile In strFiles
                FileItem = New System.IO.FileInfo(strFile)
                FileItem.Delete()
            Next

            For Each strFolder In strFolders
                DeleteFilesFromFolder(strFolder, Silent)
            Next

            ' This runs after the files and subfolders are removed, because a non-recursive
            ' directory delete fails on a folder that is not empty.
            DirItem = New System.IO.DirectoryInfo(Folder_Path)
            DirItem.Delete()
        Else
            If Not Silent Then
                MsgBox("Couldn't find path " & Folder_Path)
            End If
        End If
    End Sub

    ''---------------------------------------------------------------------------------------
    '' Function  : GetLongFilename
    '' Purpose   : 
    ''  Ici, une fonction qui convertit un nom court de fichier
    ''   en son équivalent long
    ''---------------------------------------------------------------------------------------
    ''
    Function GetLongFilename(ByVal sShortFilename As String) As String
        On Error Resume Next

        ' déclaration des variables
        Dim lRet As Long
        ' With errors ignored and no positive result, an empty string is returned. The API writes
        ' the name and a null into the space-padded 1024-character buffer and returns the name's
        ' length, so only that many characters are kept.
        Dim sLongFilename As String

        ' on initialise la valeur de retour
        ' (en cas d'erreur pour récupérer le nom long)
        lRet = 0

        ' on initialise le nom long par une
        '  succession d'espaces
        sLongFilename = Space(1024)

        ' appel de l'API GetLongPathName
        lRet = GetLongPathName( _
                                sShortFilename, _
                                sLongFilename, _
                                Len(sLongFilename))

        ' si lRet est supérieur à zéro la fonction
        '  a réussi.
        If lRet > 0 Then
            ' elle a réussi, retourner le nom long
            GetLongFilename = Trim(Left(sLongFilename, lRet))
        Else
            ' sinon, retourner une chaîne vide
            GetLongFilename = ""
        End If

    End Function

End Module
