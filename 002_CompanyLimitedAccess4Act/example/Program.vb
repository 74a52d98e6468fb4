' Runs Module General's functions on a line of text, a delimiter and a path:
'   mono CompanyLimitedAccess4Act.Example.exe "line" "delimiter" "path"
Module Program

    Sub Main(ByVal args() As String)
        Dim line As String = args(0)
        Console.WriteLine("JustNumbers:      " & JustNumbers(line, True, True))
        Console.WriteLine("JustNumbersFast:  " & JustNumbersFast(line))
        Console.WriteLine("JustLetters:      " & JustLetters(line))
        Console.WriteLine("StringToByteArray: " & StringToByteArray(line).Length & " bytes")
        For Each field As MySection In SplitDelimitedLine(line, args(1), """")
            Console.WriteLine("Field:            " & field.Text)
        Next
        Console.WriteLine("GetLongFilename:  """ & GetLongFilename(args(2)) & """")
    End Sub

End Module
