''' <summary>
''' Keeps the last opened file path and the last input, calculation and output options in shared
''' fields, and saves them to a scratch text file named 1FEMBond in the current directory.
''' SalvaFileLegame writes a fixed 29-line layout of dash separators with the values on the 4th,
''' 10th, 16th and 22nd lines. ApriFileLegame reads those same positions back, so the two methods
''' must change together.
''' </summary>
Module ModuloSupporto

    ''' <summary>
    ''' FileAperto and the three option strings are the only values kept between sessions.
    ''' </summary>
    Public RoutineAppenaAperta As String, FileAperto As String
    Public OpzInput As String, OpzCalc As String, OpzOut As String


    ''' <summary>
    ''' Reads every line in turn and keeps only the 4th, 10th, 16th and 22nd. If the file is shorter
    ''' than 29 lines, LineInput throws partway through, leaving only the earlier fields set.
    ''' </summary>
    Public Sub ApriFileLegame()

        Dim Linea As String, NumFile As Integer

        NumFile = FreeFile()
        ' A relative name, so the file is resolved against the current working directory rather
        ' than the program folder.
        FileOpen(NumFile, "1FEMBond", OpenMode.Input)

        Linea = LineInput(NumFile) 'ReadLine()
        Linea = LineInput(NumFile) 'ReadLine()
        Linea = LineInput(NumFile) 'ReadLine()
        Linea = LineInput(NumFile)

        ' The fourth line holds the path, after two separators and the File_Bond tag.
        FileAperto = Linea


        Linea = LineInput(NumFile) '
        Linea = LineInput(NumFile)
        Linea = LineInput(NumFile)

        'leggo ultima opzione di input utilizzata
        Linea = LineInput(NumFile)
        Linea = LineInput(NumFile)
        ' This is the tenth line, which the writer fills with OpzInput.
        Linea = LineInput(NumFile)
        'Fine file input

        OpzInput = Linea

        Linea = LineInput(NumFile) '
        Linea = LineInput(NumFile)
        Linea = LineInput(NumFile)

        'leggo ultima opzione di calcolo utilizzata
        Linea = LineInput(NumFile)
        Linea = LineInput(NumFile)
        Linea = LineInput(NumFile)
        'Fine file calcolo

        OpzCalc = Linea


        Linea = LineInput(NumFile) '
        Linea = LineInput(NumFile)
        Linea = LineInput(NumFile)

        'leggo ultima opzione di output utilizzata
        Linea = LineInput(NumFile)
        Linea = LineInput(NumFile)
        Linea = LineInput(NumFile)
        'Fine file output

        OpzOut = Linea


        ' Reads the seven closing separators only to match the writer's layout, and their text is
        ' discarded. The FileClose() with no argument that follows closes every file opened
        ' through FileOpen, not just this one.
        Linea = LineInput(NumFile) '
        Linea = LineInput(NumFile)
        Linea = LineInput(NumFile)
        Linea = LineInput(NumFile)
        Linea = LineInput(NumFile)
        Linea = LineInput(NumFile)
        Linea = LineInput(NumFile)

        'Chiude File Scratch

        FileClose()

    End Sub

    ''' <summary>
    ''' Any value containing a line break shifts every later field when the file is read back.
    ''' </summary>
    Public Sub SalvaFileLegame()
        Dim Linea As String, NumFile As Integer
        ' Every filler line uses this separator; the reader never checks its text, only the line
        ' count.
        Linea = "----------------------------------------------------------------------------------"


        NumFile = FreeFile()
        ' Output mode creates the file or empties it, so every field is rewritten on each save.
        FileOpen(NumFile, "1FEMBond", OpenMode.Output, OpenAccess.Default, OpenShare.Shared)

        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)

        ' The reader skips this tag without checking it.
        PrintLine(NumFile, "File_Bond")

        'Path file fondazione
        PrintLine(NumFile, FileAperto)

        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)

        'ultima opzione di input utilizzata
        PrintLine(NumFile, OpzInput)
        'Fine file input

        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)


        'ultima opzione di calcolo utilizzata
        PrintLine(NumFile, OpzCalc)
        'Fine file calcolo

        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)

        'ultima opzione di output utilizzata
        PrintLine(NumFile, OpzOut)
        'Fine file output

        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        PrintLine(NumFile, Linea)
        FileClose(NumFile)


    End Sub

End Module
