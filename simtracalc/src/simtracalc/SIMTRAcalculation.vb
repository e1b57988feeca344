' Runs a particle transport simulation described by a keyword-based input file. runSimulation
' checks a trial period and resets shared state through initializeVariables. It then parses the
' file with readInput, which relies on readfields and readobject and counts lines in lineNr for
' its error messages. After that it runs the initialisation routines, loops over detector groups
' and particles, and writes the result files. The module-level fields are shared by all these
' routines, so initializeVariables must run before readInput, and readInput must run before the
' initialisation calls. Messages go either to runlog, when a BackgroundWorker drives the run, or
' to the console.
Namespace simtracalc
Public Module SIMTRAcalculation
    ''' <summary>
    ''' Set from the basepath argument in runSimulation; the scatteringAngleTables folder must exist
    ''' directly under it or the run stops.
    ''' </summary>
    Friend basispad As String
    ''' <summary>
    ''' Emptied by initializeVariables and then filled from the outputfolder keyword; runSimulation
    ''' creates the folder if it is missing and writes every result file into it.
    ''' </summary>
    Friend outputpad As String
    Friend inputbestand As String
    ''' <summary>
    ''' True when runSimulation received a BackgroundWorker. In that case WriteToLog appends to
    ''' runlog instead of the console, and progress is sent through ReportProgress.
    ''' </summary>
    Dim _
        runsAsync As Boolean 'tUitvoering asynchroon of via console
    ''' <summary>
    ''' readfields increments this for every physical line it consumes, including blank and
    ''' comment-only lines, so the numbers in error messages match the file as the user sees it.
    ''' </summary>
    Dim lineNr As Integer 'Used to communicate information to the user in case of a mistake in the input file

    ''' <summary>
    ''' Cleared just before the three initialisation calls in runSimulation and checked right after
    ''' them; if set, the run returns False.
    ''' </summary>
    Friend terminate As Boolean 'Indicates an error that the program cannot handle during execution
    ''' <summary>
    ''' Holds the stopwatch time of the transport loops only; it does not include input reading or
    ''' initialisation.
    ''' </summary>
    Public ts As TimeSpan
    Private startingPositions As Double(,)
    ''' <summary>
    ''' Collects one voorwerpParameters per "object" block while parsing. It is cleared by
    ''' initializeVariables and copied into extraVoorwerpenPar once the file has been read.
    ''' </summary>
    Private EVoorlijst As New List(Of voorwerpParameters)
    ''' <summary>
    ''' Replaced at the start of every run so that errorlog reflects only the current run; readInput
    ''' and the folder check append to it directly, even in console mode.
    ''' </summary>
    Public runlog As New Text.StringBuilder

    ''' <summary>
    ''' Returns False when the trial has expired, the table folder is missing, the input is invalid,
    ''' the output folder cannot be created or initialisation fails. It returns True on completion,
    ''' and also when the worker asks for cancellation; then e.Cancel is set and no output files are
    ''' written. Pass worker and e together for a background run and leave both Nothing for console
    ''' use.
    ''' </summary>
    Public Function runSimulation(basepath As String, inputfile As String, _
                           Optional ByVal worker As System.ComponentModel.BackgroundWorker = Nothing, _
                           Optional ByVal e As System.ComponentModel.DoWorkEventArgs = Nothing) As Boolean
        'Run this function with default value "Nothing" if runSimulation is called out of the UI.

        Dim readinputOK As Boolean

        Dim stpw As New Stopwatch
        Dim trial_starting_date As DateTime

        'Code for checking the trial period. {Comment this out to disable}
        trial_starting_date = My.Settings.FirstUseDate
        ' A stored value equal to Nothing is the default DateTime, which means no first-use date
        ' has been saved yet; the current time is stored and saved so that later runs count from
        ' it.
        If trial_starting_date = Nothing Then
            trial_starting_date = Now
            My.Settings.FirstUseDate = Now
            My.Settings.Save()
        End If
        ' DateDiff counts whole days. A message box with only the Information style shows a single
        ' OK button, so once more than 14 days have passed this condition holds and the run stops
        ' with False.
        If DateDiff(DateInterval.Day, trial_starting_date, Now) > 14 AndAlso _
            MsgBox("Sorry, your 14 days trial period is expired." & vbNewLine _
                      & "Did you liked it?" & vbNewLine _
                      & "Go to www.downloads.example and download your free unlimited version!" & vbNewLine _
                      & "Only a small registration is asked," & vbNewLine _
                      & "just to know who is happily using SiMTra.",
                      MsgBoxStyle.Information, "Trial version") = MsgBoxResult.Ok Then
            Return False

        Else
            'remember current date
            My.Settings.Save()

            ' Example: a first use 10 days ago gives 14 - 10 = 4 days left. The message is shown
            ' on every run that is not expired, including the very first, which shows 14.
            Dim trial_days_left As Long = 14 - DateDiff(DateInterval.Day, trial_starting_date, Now)
            MsgBox("There are " & trial_days_left & " days left of the 14 days trial period." & vbNewLine _
                      & "Do not hesitate to go to www.downloads.example, " & vbNewLine _
                      & "and download your free unlimited version!" & vbNewLine _
                      & "Only a small registration is asked," & vbNewLine _
                      & "just to know who is happily using SiMTra.",
                      MsgBoxStyle.OkOnly, "Trial version")
            '{end of trial version check}

            basispad = basepath
            ' Kept at module level; readInput reads this path, while the unchanged inputfile
            ' argument is what gets copied to the output folder later.
            inputbestand = inputfile

            ' The presence of a worker alone decides the mode; every later progress, cancellation
            ' and logging step branches on runsAsync.
            If worker Is Nothing Then
                runsAsync = False
            Else
                runsAsync = True
            End If

            ' A fresh builder means log text from a previous run in the same process does not leak
            ' into errorlog.
            runlog = New Text.StringBuilder
            WriteToLog("This is SIMTRA v" & _
                My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)
            WriteToLog("Starting new simulation run.")

            'Controleren op aanwezigheid van map met scattering angle data
            If Not My.Computer.FileSystem.DirectoryExists(IO.Path.Combine(basispad, "scatteringAngleTables")) Then
                runlog.AppendLine("The program folder does not contain the folder scatteringAngleTables.")
                runlog.AppendLine("Simulation aborted")
                Return False
            End If

            'Initializeren van variablen
            WriteToLog("Initializing variables...")
            ' Must come before readInput: several keywords append to strings (outputpad,
            ' bestandSRIM, bestandRaceTrack) that are emptied here, and the racetrackType sentinel
            ' set here drives a derivation at the end of readInput.
            initializeVariables()

            'lezen van parameters uit het inputbestand
            WriteToLog("Reading input file...")
            ' Parse problems are already described in runlog by readInput, so only a summary line
            ' is logged here.
            readinputOK = readInput(inputbestand)
            If Not readinputOK Then
                WriteToLog("The provided inputfile could not be read properly")
                WriteToLog("Simulation aborted")
                Return False
            End If

            'Controle op aanwezigheid output folder
            If Not My.Computer.FileSystem.DirectoryExists(outputpad) Then
                WriteToLog("Creating folder for output data: " & outputpad)
                Try
                    My.Computer.FileSystem.CreateDirectory(outputpad)
                    System.IO.File.Copy(inputfile, System.IO.Path.Combine(outputpad, "input.sin"))
                Catch ex As Exception
                    WriteToLog(ex.ToString)
                    WriteToLog("The provided outputfolder does not exist and could not be created")
                    WriteToLog("Simulation aborted")
                    Return False
                End Try
            End If

            'this is the main Simtra function
            Try
                ' Reset so that a flag left over from a previous run cannot abort this one.
                terminate = False

                WriteToLog("Initializing configuration... ")
                ' The three initialisation routines run in a fixed order: configuration, then
                ' starting conditions, then transport. An exception in any of them is caught below
                ' and aborts the run.
                initialisatieConfiguratie()

                WriteToLog("Initializing starting conditions... ")
                initialisatieBegin()

                WriteToLog("Initializing transport... (" & Nsim & ")")
                initialisatieTransport()
                ' The routines can report an unrecoverable problem through terminate instead of
                ' throwing, so the flag is checked once after all three have run.
                If terminate Then
                    WriteToLog("Terminated during initialisatieConfig, Begin or Transport")
                    Return False
                End If

            Catch ex As Exception
                WriteToLog("Error occured during initialisation: {0}", ex.Message)
                WriteToLog("Simulation aborted")
                Return False

            End Try

            'Precalculations on detectors when present 
            'If there are multiple groups of detectors, a loop is run through:
            'to save multiple simulation results with detectror data.
            Dim Ngroups As Integer

            ' Without grouping, each detector becomes its own group holding its 1-based number.
            ' Example: 3 detectors give groepen = {{1},{2},{3}} and aantalGroepen = 3, so the full
            ' particle loop runs 3 times. Without detectors there is a single pass.
            If metDetectoren Then
                If Not detectorenGegroepeerd Then
                    aantalGroepen = aantalDetectoren
                    ReDim groepen(0 To aantalDetectoren - 1)
                    For i As Integer = 0 To aantalDetectoren - 1
                        ReDim groepen(i)(0)
                        groepen(i)(0) = i + 1
                    Next
                End If
                Ngroups = aantalGroepen

                ' Sized by detector count, not group count, so the arrays cover every detector
                ' whichever group is active.
                ReDim deeltjesDetector(0 To aantalDetectoren - 1, 0 To 2)
                ReDim detectorData(0 To aantalDetectoren - 1, 0 To 6)
            Else
                Ngroups = 1
            End If

            'Initialisation of Errorparameters
            ReDim errorDeeltjes(0 To 1000)
            ReDim errorBoodschappen(0 To 1000)
            indexError = 0

            WriteToLog("Initialization successfully finished.")
            ' A progress value of -2 is separate from the percentages reported later, which run
            ' from 0 up to 99, so the receiver can tell that initialisation has ended.
            If runsAsync Then worker.ReportProgress(-2)


            WriteToLog("Simulating transport...")
            stpw.Start()

            Dim pct As Integer
            Dim lastPctReported As Integer
            ' Each group reruns all Nsim particles and writes its own data; NrGroep is only
            ' assigned when detectors exist, since groups are otherwise meaningless.
            For groepsindex As Integer = 0 To Ngroups - 1

                ' Reporting 0 at the start of each group resets the receiver's progress for that
                ' group.
                If runsAsync Then worker.ReportProgress(0)
                If metDetectoren Then NrGroep = groepsindex
                initialisatieDataVerzameling()
                'deze moet elke loop nieuw aangemaakt worden!

                If hoekData Then initialisatieHoekData()

                ' Reset per group so percentages are reported again from zero for every group.
                lastPctReported = 0

                'decalration of random generator
                rand = New Meisui.Random.MersenneTwister(seed)

                'loop simulations
                For deeltjesLoop As Integer = 0 To Nsim - 1

                    'check background working activities
                    If runsAsync Then
                        ' On cancellation the function returns True at once: no data,
                        ' specificInformation.txt or errors.txt is written, and the stopwatch is
                        ' left running.
                        If worker.CancellationPending Then
                            e.Cancel = True
                            Return True
                        End If
                    End If

                    ' Shared with the routines called below, and used here in error records and
                    ' log lines.
                    deeltjeNr = deeltjesLoop

                    Try
                        ' genereer sets pos_x, pos_y and pos_z for the new particle; they are
                        ' copied to the startpos fields before Transport changes them.
                        genereer()
                        'Position at start of the collision cascade , x_s0, y_s0, z_s0 
                        'index: init --> coordinates of first particle 
                        startpos_x = pos_x
                        startpos_y = pos_y
                        startpos_z = pos_z

                        ' A particle whose start fails vertrektBinnenKamer is logged and skipped,
                        ' without beginData or Transport, but it still counts toward Nsim and
                        ' progress.
                        If vertrektBinnenKamer() Then

                            'initialisatie dataverzameling
                            beginData()

                            If hoekData Then
                                ' Sized N_Sfeer and rebuilt for each particle, so the state of one
                                ' trajectory never carries over to the next.
                                ReDim crossed(0 To N_Sfeer - 1)
                            End If

                            Transport()

                        Else
                            WriteToLog("Particle out of chamber")
                        End If

                    Catch ex As Exception
                        ' Any exception in one particle is recorded and the loop moves on to the
                        ' next particle. Each record stores the group index, the particle number
                        ' and zoneNr as it stood when the exception was thrown.
                        errorBoodschappen(indexError) = ex.Message.ToString
                        WriteToLog(deeltjeNr & " > Error :" & ex.Message & vbNewLine & "Particle skipped due to computation error")
                        WriteToLog(ex.StackTrace.ToString)

                        errorDeeltjes(indexError) = New Integer() {groepsindex, deeltjeNr, zoneNr}
                        indexError += 1
                    End Try


                    ' Example: after 1000 errors indexError = 1000 = UBound, so both arrays grow
                    ' to upper bound 2000. errorBoodschappen is resized from the new bound of
                    ' errorDeeltjes so the two stay parallel.
                    If indexError >= UBound(errorDeeltjes) Then
                        ReDim Preserve errorDeeltjes(0 To UBound(errorDeeltjes) + 1000)
                        ReDim Preserve errorBoodschappen(0 To UBound(errorDeeltjes))
                    End If


                    ' Report progress
                    pct = Math.Floor((deeltjesLoop / Nsim) * 100)
                    If (pct > lastPctReported) Then
                        If runsAsync Then
                            worker.ReportProgress(pct)
                        Else
                            If pct Mod 1 = 0 Then
                                ' The leading vbCr returns to the start of the console line, so
                                ' each update overwrites the previous one; the number printed is
                                ' pct + 1.
                                Console.Write("{0}completed: {2} %", vbCr, groepsindex, pct + 1)
                            End If
                        End If
                        lastPctReported = pct
                    End If

                    ' Save data if needed
                    If partialSave Then

                        'save data every N particles.
                        If ((deeltjesLoop + 1) Mod (NautoSave)) = 0 And Not (deeltjesLoop + 1 = Nsim) Then
                            WriteToLog(" -> particle " & deeltjeNr + 1 & ": saving data...")
                            wegschrijvenData()
                        End If
                    End If

                Next ' end loop deeltjesLoop
                If partialSave Then
                    WriteToLog(" -> particle " & deeltjeNr + 1 & ": saving data...")
                Else
                    WriteToLog(vbNewLine & "Simulation successfully completed. Saving data...")
                End If

                ' Runs once per group after its particle loop, with or without partial saves.
                wegschrijvenData()

                If hoekData Then
                    wegschrijvenHoekData()
                End If

            Next ' end loop Groepsindex

            stpw.Stop()
            ts = stpw.Elapsed
            ' This is the last used error index, so it is -1 when no particle failed.
            M_errorDeeltjes = indexError - 1

            Dim path As String = IO.Path.Combine(outputpad, "specificInformation.txt")
            ' UTF8Encoding(False) writes no byte-order mark at the start of the text files.
            Dim enc As Text.Encoding = New Text.UTF8Encoding(False)
            ' The False argument overwrites any earlier file instead of appending to it.
            Using sw As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(path, False, enc)
                sw.Write(vbNewLine)

                ' Produces days.hours:minutes:seconds.hundredths. Example: 1 minute 5.456 seconds
                ' gives Milliseconds/10 = 45.6, formatted as 46, so the line reads
                ' "00.00:01:05.46".
                sw.WriteLine("Run time : {0:00}.{1:00}:{2:00}:{3:00}." & "{4:00}" & vbNewLine,
                ts.Days, ts.Hours, ts.Minutes, ts.Seconds, ts.Milliseconds / 10)

                sw.Write("Date and time: ")
                sw.WriteLine(Date.Now)

                ' Each line is a label and a value separated by a tab, easy to split for later
                ' processing.
                sw.WriteLine("Particles redeposited on the target :" & vbTab & CStr(aantalTarget))
                sw.WriteLine("Diffusionlength :" & vbTab & CStr(lambda_diff))

            End Using

            'Output errors in a file
            path = IO.Path.Combine(outputpad, "errors.txt")

            ' errors.txt is always written, holding only a blank line when no particle failed.
            ' Each failure gives a line with group, particle and zone separated by tabs, followed
            ' by a line with its message.
            Using sw As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(path, False, enc)
                sw.Write(vbNewLine)

                ' The guard covers the case of no errors, where M_errorDeeltjes is -1 and the loop
                ' must not run.
                If M_errorDeeltjes > -1 Then
                    For i As Integer = 0 To M_errorDeeltjes
                        sw.WriteLine(errorDeeltjes(i)(0) & vbTab & errorDeeltjes(i)(1) & vbTab & errorDeeltjes(i)(2))
                        sw.WriteLine(errorBoodschappen(i))
                    Next
                End If

            End Using

            If partialSave Then
                WriteToLog("Simulation succesfully completed. Data saved.")
            Else
                WriteToLog("Finished.")
            End If
            ' Repeats the run-time format used in specificInformation.txt so the log and the file
            ' agree.
            WriteToLog("Run time : {0:00}.{1:00}:{2:00}:{3:00}." & "{4:00}",
                       ts.Days, ts.Hours, ts.Minutes, ts.Seconds, ts.Milliseconds / 10)

            ' TotalMilliseconds gives the full duration as one number, next to the split form
            ' above.
            WriteToLog("Elapsed time: " & ts.TotalMilliseconds)
            Return True

        End If

    End Function

    ''' <summary>
    ''' Puts shared settings back to their defaults before a file is parsed, so a second run in the
    ''' same process starts from known values. Flags that keywords switch on are set False here,
    ''' seed defaults to 4317, and isThermBew and goToDiffusion default to True. Result arrays are
    ''' emptied.
    ''' </summary>
    Private Sub initializeVariables()
        seed = 4317

        metSubstraat = False
        dichtheidsData = False
        depAlles = False

        outputBanen = False
        hoekData = False

        isAlgemenePotentiaal = False
        isThermBew = True
        goToDiffusion = True

        thetaLabCutOff = 0.0
        noEnergyLoss = False

        eigenU_s = False
        V_acceleration = 0.0

        metDetectoren = False

        PosOrUitBestand = False
        detectorenGegroepeerd = False

        saveDepDet = False

        detectorSaveInd = False

        ' The object list is cleared rather than replaced because it is the same list that
        ' readInput fills through its "object" keyword.
        EVoorlijst.Clear()
        deeltjesII = {}
        deeltjesIII = {}
        depositie = {}
        DeeltjesTerugI.Clear()
        baan = {}
        banen = {}
        errorDeeltjes = {}
        errorBoodschappen = {}

        deeltjesGroepData = {}
        deeltjesDetectorData = {}
        Hcham = {}
        Hmag = {}
        Hdet = {}
        deeltjesSubstraat = {}
        ' New Double(-1, -1, -1) {} creates a three-dimensional array with zero length in every
        ' dimension, so the value is empty rather than Nothing.
        dichtheidSputter = New Double(-1, -1, -1) {}
        vsdrift_x = New Double(-1, -1, -1) {}
        vsdrift_y = New Double(-1, -1, -1) {}
        vsdrift_z = New Double(-1, -1, -1) {}
        Eave_x = New Double(-1, -1, -1) {}
        Eave_y = New Double(-1, -1, -1) {}
        Eave_z = New Double(-1, -1, -1) {}
        f_wand_NRksi = New Integer(-1, -1, -1) {}
        f_trans_NRksi = New Integer(-1, -1, -1) {}

        ' -10 is a sentinel: if no racetrackType keyword changes it, readInput derives the value
        ' from sourceType after parsing.
        racetrackType = -10
        bestandRaceTrack = String.Empty
        bestandSRIM = String.Empty
        ' Must start empty because an outputfolder path containing spaces is rebuilt by appending
        ' to this field.
        outputpad = String.Empty

    End Sub

    ''' <summary>
    ''' The first field of each line, lowercased, selects the keyword. Mandatory keywords add their
    ''' name to parametersAlreadyRead, and some values add further names to
    ''' parametersThatMustBePresent; after the file every required name must have been read. It
    ''' returns False on an unknown keyword, a bad option value, a missing requirement, an oversized
    ''' deposition request or any exception, each described in runlog with lineNr.
    ''' </summary>
    Private Function readInput(inputfile As String) As Boolean
        Dim readOK As Boolean = False
        Dim parametersThatMustBePresent = New List(Of String)
        Dim parametersAlreadyRead = New List(Of String)

        'uiterst noodzakelijke parameters
        parametersThatMustBePresent.AddRange(New String() {"shapeChamber", "seed", "gasElement", "temperature", "pressure"})
        parametersThatMustBePresent.AddRange(New String() {"transportedElement", "surfBindEnergy", "potential", "withGasMotion", "sourceType"})

        Try
            Using sr As New IO.StreamReader(inputfile)

                lineNr = 0
                Do While Not sr.EndOfStream
                    Dim parts As String() = readfields(sr)
                    ' readfields returns Nothing when only blank or comment lines remained before
                    ' the end of the file.
                    If parts Is Nothing Then Continue Do

                    ' Keywords are matched case-insensitively, but values passed to Enum.Parse
                    ' (chamber shape, surface type) must match the enum names exactly, since that
                    ' overload is case-sensitive.
                    Dim key As String = parts(0).ToLower
                    Select Case key
                        Case "basefolder"
                            'eigenlijk opgave bij de commandline. Beter niet op inputbestand te zetten

                        Case "outputfolder"
                            ' A path with spaces was split into several fields; they are rejoined
                            ' with single spaces. Example: "outputFolder C:\my  runs" becomes
                            ' "C:\my runs", because the split dropped the empty entries between
                            ' the two spaces.
                            If parts.Length > 2 Then
                                For k As Integer = 1 To UBound(parts)
                                    outputpad = outputpad & If(k > 1, " ", "") & parts(k)
                                Next
                            Else
                                outputpad = parts(1)
                            End If

                        Case "shapechamber"
                            ' The dimensions come from the next non-empty line, in the order set
                            ' by the chamber type. For planarmonitor every value is divided by
                            ' 1000, and the fourth by 2000, so an entry of 50 gives straal_orof =
                            ' 0.025.
                            type_kamer = [Enum].Parse(GetType(kamerType), parts(1))
                            parts = readfields(sr)
                            Select Case type_kamer
                                Case kamerType.cuboid
                                    kamerlengte_x = parts(0)
                                    kamerlengte_y = parts(1)
                                    kamerlengte_z = parts(2)
                                Case kamerType.cylinder
                                    kamerstraal = parts(0)
                                    kamerlengte_z = parts(1)
                                Case kamerType.planarmonitor
                                    kamerlengte_x = parts(0) / 1000
                                    kamerlengte_y = parts(1) / 1000
                                    kamerlengte_z = parts(2) / 1000
                                    straal_orof = parts(3) / 2000
                                    dikte_orof = parts(4) / 1000
                            End Select
                            parametersAlreadyRead.Add("shapeChamber")

                        Case "temperature"
                            Temperatuur = parts(1)
                            parametersAlreadyRead.Add("temperature")

                        Case "pressure"
                            P_g = parts(1)
                            parametersAlreadyRead.Add("pressure")

                        Case "gaselement"
                            Dim PT As New PTable
                            ' The periodic table is searched from 1 to Nel by exact symbol. When
                            ' no symbol matches, gasElement is never marked as read, and the
                            ' missing-parameter check reports it.
                            For i As Integer = 1 To PT.Nel
                                If PT.EData(i).symbol = parts(1) Then
                                    GasElData = PT.EData(i)
                                    parametersAlreadyRead.Add("gasElement")
                                    Exit For
                                End If
                            Next

                        Case "seed"
                            seed = parts(1)
                            parametersAlreadyRead.Add("seed")

                        Case "substrate"
                            metSubstraat = True
                            x_sub = parts(1)
                            y_sub = parts(2)
                            rho_sub = parts(3)

                        Case "chamberwallsgrid"
                            ' Branches on type_kamer, so this keyword must come after shapeChamber
                            ' in the file; the cylinder case also reads a fourth count.
                            Select Case type_kamer
                                Case kamerType.cuboid
                                    Ncham_x = parts(1)
                                    Ncham_y = parts(2)
                                    Ncham_z = parts(3)
                                Case kamerType.cylinder
                                    Ncham_x = parts(1)
                                    Ncham_y = parts(2)
                                    Ncham_z = parts(3)
                                    Ncham_theta = parts(4)
                                Case kamerType.planarmonitor
                                    Ncham_x = parts(1)
                                    Ncham_y = parts(2)
                                    Ncham_rho = parts(3)
                            End Select

                        Case "savedepositionwall"
                            ' One slot per wall: 6 for cuboid, 3 for cylinder, 1 for
                            ' planarmonitor. Wall numbers in the file are 1-based, so
                            ' "saveDepositionWall 1 4" on a cuboid sets indices 0 and 3.
                            Select Case type_kamer
                                Case kamerType.cuboid
                                    ReDim saveDepCham(0 To 5)
                                Case kamerType.cylinder
                                    ReDim saveDepCham(0 To 2)
                                Case kamerType.planarmonitor
                                    saveDepCham = {True}
                            End Select
                            For i As Integer = 1 To UBound(parts)
                                saveDepCham(CInt(parts(i)) - 1) = True
                            Next

                        Case "densitydata"
                            dichtheidsData = True
                            Ncel_x = parts(1)
                            Ncel_y = parts(2)
                            Ncel_z = parts(3)

                        Case "saveonallsurfaces"
                            depAlles = True

                        Case "saveindividualdata"
                            saveChamberIndiData = True

                        Case "trajectories"
                            outputBanen = True

                        Case "transportedelement"
                            Dim PT As New PTable
                            For i As Integer = 1 To PT.Nel
                                If PT.EData(i).symbol = parts(1) Then
                                    TransElData = PT.EData(i)
                                    parametersAlreadyRead.Add("transportedElement")
                                    Exit For
                                End If
                            Next

                        Case "potential"
                            ' The chosen potential decides which follow-up keyword becomes
                            ' mandatory: screeningFunction or scatteringTable.
                            If parts(1).ToLower = "screenedcoulomb" Then
                                isAlgemenePotentiaal = False
                                parametersAlreadyRead.Add("potential")
                                parametersThatMustBePresent.Add("screeningFunction")

                            ElseIf parts(1).ToLower = "specified" Then
                                isAlgemenePotentiaal = True
                                parametersAlreadyRead.Add("potential")
                                parametersThatMustBePresent.Add("scatteringTable")

                            Else
                                runlog.AppendFormat("At line {0}, potential argument must be either 'screenedcoulomb' or 'specified'", lineNr).AppendLine()
                                readOK = False
                                ' GoTo leaves the Using block, so the reader is still disposed
                                ' before the function returns False.
                                GoTo exitFunction ' foutieve invoer, functie dadelijk verlaten na sluit uit
                            End If

                        Case "scatteringtable"
                            naamTabeltheta = parts(1)
                            parametersAlreadyRead.Add("scatteringTable")


                        Case "screeningfunction"
                            screeningFunctie = parts(1)
                            ' Both spellings of the function name end up as the unaccented form,
                            ' so later code only has to handle one.
                            If screeningFunctie = "Molière" Then screeningFunctie = "Moliere"
                            parametersAlreadyRead.Add("screeningFunction")

                        Case "withgasmotion"
                            ' yes makes goToDiffusion mandatory and no makes Emin mandatory; any
                            ' other value adds neither but still marks withGasMotion as read.
                            If parts(1).ToLower = "yes" Then
                                isThermBew = True
                                parametersThatMustBePresent.Add("goToDiffusion")

                            ElseIf parts(1).ToLower = "no" Then
                                isThermBew = False
                                parametersThatMustBePresent.Add("Emin")
                            End If

                            parametersAlreadyRead.Add("withGasMotion")

                        Case "emin"
                            E_minGeenTherm = parts(1)
                            parametersAlreadyRead.Add("Emin")

                        Case "gotodiffusion"
                            ' Values other than yes or no leave goToDiffusion at its default of
                            ' True.
                            If parts(1).ToLower = "yes" Then
                                goToDiffusion = True
                            End If
                            If parts(1).ToLower = "no" Then
                                goToDiffusion = False
                            End If

                            parametersAlreadyRead.Add("goToDiffusion")

                        Case "scatteringanglecutoff"
                            ' Converted from degrees to radians; 90 gives Math.PI / 2.
                            thetaLabCutOff = parts(1) / 180 * Math.PI

                        Case "noenergyloss"
                            noEnergyLoss = True

                        Case "sourcetype"
                            ' The sourceType codes run from -1 to 2. fromFile requires fileInitial
                            ' and repetition. Every other type requires the particle count,
                            ' energy, angle and magnetron keywords, and the two target types also
                            ' require surfaceSputters and fileRaceTrack.
                            Select Case parts(1).ToLower
                                Case "fromfile"
                                    sourceType = -1
                                    parametersAlreadyRead.Add("sourceType")
                                    parametersThatMustBePresent.AddRange(New String() {"fileInitial", "repetition"})
                                Case "pointsource"
                                    sourceType = 0
                                    parametersAlreadyRead.Add("sourceType")
                                Case "planartarget"
                                    sourceType = 1
                                    parametersAlreadyRead.Add("sourceType")
                                Case "cylindricaltarget"
                                    sourceType = 2
                                    parametersAlreadyRead.Add("sourceType")
                                Case Else
                                    runlog.AppendFormat("At line {0}, sourceType argument must be or : 'fromFile', 'planarTarget, 'cylindricalTarget'", lineNr).AppendLine()
                                    readOK = False
                                    GoTo exitFunction
                            End Select
                            If Not parts(1).ToLower = "fromfile" Then
                                parametersThatMustBePresent.AddRange(New String() {"numberOfParticles", _
                                                                                "energyDistribution", _
                                                                                "angularDistribution", _
                                                                                "magnetronObject"})
                                If Not parts(1).ToLower = "pointsource" Then
                                    parametersThatMustBePresent.AddRange(New String() {"surfaceSputters", "fileRaceTrack"})
                                End If
                            End If

                        Case "fileinitial"
                            bestandVertrekData = parts(1)
                            parametersAlreadyRead.Add("fileInitial")

                        Case "repetition"
                            herhalingVertrekData = parts(1)
                            parametersAlreadyRead.Add("repetition")

                        Case "numberofparticles"
                            ' An optional third field sets the autosave interval. Example:
                            ' "numberOfParticles 100000 5000" saves every 5000 particles, while a
                            ' third field of 0, or none, disables partial saving.
                            Nsim = parts(1)
                            parametersAlreadyRead.Add("numberOfParticles")
                            If UBound(parts) = 2 Then
                                If CInt(parts(2)) <> 0 Then
                                    NautoSave = parts(2)
                                    partialSave = True
                                Else
                                    partialSave = False
                                End If
                            Else
                                partialSave = False
                            End If

                        Case "energydistribution"
                            ' Codes 0 to 2 select the energy source, and each code makes its own
                            ' follow-up keywords mandatory.
                            Select Case parts(1).ToLower
                                Case "srim"
                                    bronEnergie = 0
                                    parametersThatMustBePresent.AddRange(New String() {"srimType", "srimFile"})
                                Case "thompson"
                                    bronEnergie = 1
                                    parametersThatMustBePresent.AddRange(New String() {"maxIonEnergy"})
                                Case "constant"
                                    bronEnergie = 2
                                    parametersThatMustBePresent.AddRange(New String() {"sputteredEnergy"})
                                Case Else
                                    runlog.AppendFormat("At line {0}, energyDistribution argument must be or : 'srim', 'thompson', 'constant'", lineNr).AppendLine()
                                    readOK = False
                                    GoTo exitFunction
                            End Select
                            parametersAlreadyRead.Add("energyDistribution")

                        Case "srimtype"
                            If parts(1).ToLower = "sputtered" Then
                                isSputterSimulatie = True
                            ElseIf parts(1).ToLower = "backscattered" Then
                                isSputterSimulatie = False
                            Else
                                runlog.AppendFormat("At line {0}, srimType argument must be or : 'sputtered', 'backscattered'", lineNr).AppendLine()
                                readOK = False
                                GoTo exitFunction
                            End If
                            parametersAlreadyRead.Add("srimType")

                        Case "srimfile"
                            ' Every field is appended with a leading space, so bestandSRIM starts
                            ' with a space. Example: "srimFile a b" gives " a b".
                            For k As Integer = 1 To UBound(parts)
                                bestandSRIM = bestandSRIM & " " & parts(k)
                            Next
                            parametersAlreadyRead.Add("srimFile")

                        Case "maxionenergy"
                            E_ion = parts(1)
                            parametersAlreadyRead.Add("maxIonEnergy")

                        Case "angulardistribution"
                            Select Case parts(1).ToLower
                                Case "srim"
                                    bronAngulair = 0
                                Case "user"
                                    bronAngulair = 1
                                    parametersThatMustBePresent.Add("c_i")
                                Case Else
                                    runlog.AppendFormat("At line {0}, angularDistribution argument must be or : 'srim', 'user'", lineNr).AppendLine()
                                    readOK = False
                                    GoTo exitFunction
                            End Select
                            parametersAlreadyRead.Add("angularDistribution")

                        Case "c_i"
                            ' Always six slots, filled in order from the fields; coefficients that
                            ' are not given stay 0.
                            ReDim c_cos(0 To 5)
                            For i As Integer = 1 To UBound(parts)
                                c_cos(i - 1) = parts(i)
                            Next
                            parametersAlreadyRead.Add("c_i")

                        ' Two keyword spellings are accepted for the same value, and eigenU_s
                        ' records that the input supplied it.
                        Case "surfbindenergy", "u_s"
                            U_s = parts(1)
                            eigenU_s = True
                            parametersAlreadyRead.Add("surfBindEnergy")

                        Case "magnetronobject"
                            Dim magnetron As New voorwerpParameters
                            ' readobject fills the new object from the lines that follow; on
                            ' failure the whole input is rejected. The name is then fixed to
                            ' "magnetron" whatever the file says.
                            If readobject(sr, magnetron) Then
                                magnetronPar = magnetron
                            Else
                                runlog.AppendLine("magnetron object could not be read")
                                readOK = False
                                GoTo exitFunction
                            End If
                            magnetronPar.naam = "magnetron"
                            parametersAlreadyRead.Add("magnetronObject")

                        Case "surfacesputters"
                            surfaceSputters = parts(1)
                            parametersAlreadyRead.Add("surfaceSputters")

                        Case "fileracetrack"
                            ' Several fields are joined, each with a leading space, as for
                            ' srimFile; a single field is used exactly as written.
                            If UBound(parts) > 1 Then
                                For k As Integer = 1 To UBound(parts)
                                    bestandRaceTrack = bestandRaceTrack + " " + parts(k)
                                Next
                            Else
                                bestandRaceTrack = parts(1)
                            End If
                            parametersAlreadyRead.Add("fileRaceTrack")

                        Case "racetrack_t0"
                            raceTrack_t0 = parts(1)
                            parametersAlreadyRead.Add("raceTrack_t0")

                        Case "racetracktype"
                            ' An explicit type overrides the value otherwise derived from
                            ' sourceType; profilometry also makes the row and column resolutions
                            ' mandatory.
                            Select Case parts(1).ToLower
                                Case "axialsymmetric"
                                    racetrackType = 1
                                Case "profilometry"
                                    racetrackType = 2
                                    parametersThatMustBePresent.AddRange(New String() {"rowResolution", "colResolution"})
                                Case "rotatable"
                                    racetrackType = 3
                                Case Else
                                    runlog.AppendFormat("At line {0}, racetrackType must be either: 'axialSymmetric', 'profilometry' or 'rotatable'", lineNr).AppendLine()
                                    readOK = False
                                    GoTo exitFunction
                            End Select

                        Case "rowresolution"
                            rowResolution = parts(1)
                            parametersAlreadyRead.Add("rowResolution")

                        Case "colresolution"
                            colResolution = parts(1)
                            parametersAlreadyRead.Add("colResolution")

                        Case "detector"
                            metDetectoren = True
                            ' The block ends at a line whose first field is exactly "}".
                            ' Sub-keywords inside it are lowercased, and any unknown one rejects
                            ' the whole input. posOrFromFile counts as supplying both position and
                            ' orientation.
                            parametersThatMustBePresent.AddRange(New String() {"detectorDimensions", "detectorPosition", "detectorOrientation"})
                            parts = readfields(sr)
                            Do While Not parts(0) = "}"
                                Select Case parts(0).ToLower
                                    Case "dimensions"
                                        delta_xdet = parts(1)
                                        delta_ydet = parts(2)
                                        delta_zdet = parts(3)
                                        delta_rho1det = parts(4)
                                        delta_rho2det = parts(5)
                                        delta_hdet = parts(6)
                                        parametersAlreadyRead.Add("detectorDimensions")

                                    Case "position"
                                        xvoor_det = parts(1)
                                        yvoor_det = parts(2)
                                        zvoor_det = parts(3)
                                        parametersAlreadyRead.Add("detectorPosition")

                                    Case "orientation"
                                        phi_det = parts(1)
                                        theta_det = parts(2)
                                        psi_det = parts(3)
                                        parametersAlreadyRead.Add("detectorOrientation")

                                    Case "savedeposition"
                                        saveDepDet = True
                                        ' Only the two grid counts are read here; the deposition
                                        ' itself is handled elsewhere.
                                        Nx_det = parts(1)
                                        Ny_det = parts(2)

                                    Case "saveindparticles"
                                        detectorSaveInd = True

                                    Case "posorfromfile"
                                        PosOrUitBestand = True
                                        bestandPosOrDet = parts(1)
                                        parametersAlreadyRead.Add("detectorPosition")
                                        parametersAlreadyRead.Add("detectorOrientation")

                                    Case "grouped"
                                        detectorenGegroepeerd = True
                                        If detectorenGegroepeerd Then
                                            bestandDetGroepen = parts(1)
                                        End If

                                    Case Else
                                        runlog.AppendFormat("At line {0}, detector object has improperly formulated input", lineNr).AppendLine()
                                        readOK = False
                                        GoTo exitFunction

                                End Select
                                parts = readfields(sr)
                            Loop

                        Case "object"
                            ' The object's name is its second field, and its body is parsed by
                            ' readobject; a failed body rejects the input, with the reason already
                            ' written to runlog by readobject.
                            Dim vp As New voorwerpParameters
                            vp.naam = parts(1)
                            If readobject(sr, vp) Then
                                EVoorlijst.Add(vp)
                            Else
                                readOK = False
                                GoTo exitFunction
                            End If

                        Case "rotation"
                            ' ReadToEnd consumes the rest of the file, so nothing after either of
                            ' these keywords is parsed and the main loop ends.
                            sr.ReadToEnd()
                        Case "translation"
                            sr.ReadToEnd()

                        Case Else
                            runlog.AppendFormat("Improperly formulated input on line {0}", lineNr).AppendLine()
                            readOK = False
                            GoTo exitFunction

                    End Select
                Loop

            End Using

            ' Copied even when the list is empty, which gives an empty array.
            extraVoorwerpenPar = EVoorlijst.ToArray

            'interpretatie van SourceDot(racetrackdot)
            If racetrackType = -10 Then
                If sourceType = -1 Then racetrackType = -1
                If sourceType = 0 Then racetrackType = 0
                If sourceType = 1 Then racetrackType = 1
                If sourceType = 2 Then racetrackType = 3
            End If

            ' controleren of alle noodzakelijke inputparameters aanwezig zijn :
            Dim teWeinigInputParameters As Boolean = False
            ' Every missing name is reported before the input is rejected, so the user sees all
            ' gaps at once.
            For i As Integer = 1 To parametersThatMustBePresent.Count
                If Not parametersAlreadyRead.Contains(parametersThatMustBePresent(i - 1)) Then
                    runlog.AppendFormat("necessery input missing from input file: {0}", parametersThatMustBePresent(i - 1)).AppendLine()
                    teWeinigInputParameters = True
                End If
            Next
            If teWeinigInputParameters Then
                readOK = False
                GoTo exitFunction
            End If

            ' console gebruikers waarschuwen tegen de vraat aan schijfruimte.
            If depAlles And Nsim > 10000000 Then
                runlog.AppendLine("Too many particles for creating file deposition.txt. Either reduce the number of simulated particles or uncheck the box 'save all'")
                readOK = False
                GoTo exitFunction
            End If

            readOK = True

        Catch ex As Exception
            ' Conversion failures, such as non-numeric text assigned to a numeric field, and index
            ' errors from short lines end up here, reported with the current lineNr.
            runlog.AppendFormat("During reading of the input file, following error occured on line {0}: {1}", lineNr, ex.Message).AppendLine()
            readOK = False

        End Try

' The single exit point shared by every GoTo; readOK already holds the outcome.
exitFunction:
        Return readOK

    End Function

    ''' <summary>
    ''' Reads lines until one has content. Leading spaces and tabs are trimmed, everything from the
    ''' first apostrophe on is dropped as a comment, and the rest is split on spaces and tabs with
    ''' empty entries removed. Example: "  pressure 0.5 ' note" gives {"pressure", "0.5"}. Returns
    ''' Nothing when only empty lines remained.
    ''' </summary>
    Private Function readfields(ByVal sr As IO.StreamReader) As String()
        Dim delimiter() As Char = {" "c, vbTab}

        Dim line As String
        Do
            ' Every consumed line counts toward lineNr, even when it turns out empty, so the count
            ' stays in step with the file.
            line = sr.ReadLine.TrimStart(delimiter)
            lineNr += 1
            Dim commaPos As Integer = line.IndexOf("'")
            If commaPos > -1 Then line = line.Remove(commaPos)
            If line <> String.Empty Then Return line.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
        Loop While Not sr.EndOfStream And line = String.Empty

        Return Nothing
    End Function

    ''' <summary>
    ''' Expects three entries, position, orientation and shape, in any order. The shape starts with
    ''' a line whose flag 1 means a MaxAf value follows. Surfaces then repeat until "}": a header
    ''' with the vlaktype and name, three lines of three coordinates (r1, r2, r3), a parameter line
    ''' of any length, and a data-collection code. Returns False when an entry is unknown or a line
    ''' cannot be converted.
    ''' </summary>
    Private Function readobject(ByRef sr As IO.StreamReader, ByRef vp As voorwerpParameters) As Boolean
        Dim geslaagd As Boolean
        Try
            Dim parts() As String
            For i As Integer = 0 To 2
                parts = readfields(sr)
                Select Case parts(0).ToLower
                    Case "position"
                        vp.x = parts(1)
                        vp.y = parts(2)
                        vp.z = parts(3)
                    Case "orientation"
                        vp.phi = parts(1)
                        vp.theta = parts(2)
                        vp.psi = parts(3)

                    Case "shape"
                        parts = readfields(sr)
                        If CInt(parts(0)) = 1 Then
                            vp.heeftMaxaf = True
                            vp.MaxAf = parts(1)
                        Else
                            vp.heeftMaxaf = False
                            vp.MaxAf = 0.0
                        End If

                        Dim PvlakL As New List(Of oppervlakparameters)
                        parts = readfields(sr)
                        Do While Not parts(0) = "}"
                            Dim Pvlak As New oppervlakparameters

                            Pvlak.soortvlak = [Enum].Parse(GetType(vlaktype), parts(0))
                            Pvlak.name = parts(1)

                            parts = readfields(sr)
                            Pvlak.r1 = New Double() {parts(0), parts(1), parts(2)}

                            parts = readfields(sr)
                            Pvlak.r2 = New Double() {parts(0), parts(1), parts(2)}

                            parts = readfields(sr)
                            Pvlak.r3 = New Double() {parts(0), parts(1), parts(2)}

                            parts = readfields(sr)
                            ReDim Pvlak.param(0 To UBound(parts))
                            For j As Integer = 0 To UBound(parts)
                                Pvlak.param(j) = parts(j)
                            Next

                            parts = readfields(sr)
                            ' Code 0 collects nothing, 1 deposition on an N1 by N2 grid, 2
                            ' individual particle data, and 3 both. Any other code is logged, but
                            ' the surface is still added with its flags unset.
                            If CInt(parts(0)) = 0 Then
                                Pvlak.opslaanDepositie = False
                                Pvlak.saveIndividualParticleData = False
                            ElseIf CInt(parts(0)) = 1 Then
                                Pvlak.opslaanDepositie = True
                                Pvlak.N1 = CInt(parts(1))
                                Pvlak.N2 = CInt(parts(2))
                                Pvlak.saveIndividualParticleData = False
                            ElseIf CInt(parts(0)) = 2 Then
                                Pvlak.saveIndividualParticleData = True
                                Pvlak.opslaanDepositie = False
                            ElseIf CInt(parts(0)) = 3 Then
                                Pvlak.opslaanDepositie = True
                                Pvlak.saveIndividualParticleData = True
                                Pvlak.N1 = CInt(parts(1))
                                Pvlak.N2 = CInt(parts(2))
                            Else
                                runlog.AppendFormat("Bad input on line {0}, " & _
                                                    "value for surface data collection should either be 0, 1, 2 or 3.", _
                                                    lineNr).AppendLine()
                            End If
                            PvlakL.Add(Pvlak)
                            parts = readfields(sr)
                        Loop
                        vp.vlakkenPar = PvlakL.ToArray

                    Case Else
                        runlog.AppendFormat("Improperly formulated input on line {0}, " & "rest of object is skipped", _
                                            lineNr).AppendLine()
                        ' Skips lines until one starting with "}" or the end of the file, so
                        ' parsing can resume after the broken object.
                        Do While Not sr.EndOfStream And readfields(sr)(0) <> "}"
                            'loop until end of object
                        Loop
                        geslaagd = False
                        GoTo exitFunction

                End Select

            Next

            geslaagd = True

        Catch ex As Exception
            runlog.AppendFormat("Improperly formulated input on line {0}, " & "rest of object is skipped", lineNr)
            ' After an exception the rest of the object is skipped the same way, so the main loop
            ' does not read its lines as top-level keywords.
            Do While Not sr.EndOfStream And readfields(sr)(0) <> "}"
                'loop until end of object
            Loop
            geslaagd = False

        End Try

exitFunction:
        Return geslaagd

    End Function

    ''' <summary>
    ''' Exposes the accumulated log text of the current or last run, for callers that ran in the
    ''' background or need the readInput messages.
    ''' </summary>
    Public ReadOnly Property errorlog As String
        Get
            Return runlog.ToString
        End Get
    End Property

    ''' <summary>
    ''' Index 0 is skipped as the executable path. Short and long options are stored under the long
    ''' key. Example: {exe, "-i", "run.sin", "-o", "out"} gives --input = run.sin and --output =
    ''' out. A missing value throws on args(idx + 1), shows a message and stops parsing; a repeated
    ''' option throws in Add and lands in the same handler.
    ''' </summary>
    Function ParseCmdLineArgs(ByVal args() As String) As Dictionary(Of String, String)

        Dim result As New Dictionary(Of String, String)

        ' Skip the first argument - path of the executable
        Dim idx As Integer = 1

        While idx < args.Count
            Select Case args(idx)
                Case "-i", "--input"
                    Try
                        result.Add("--input", args(idx + 1)) ' The next argument contains the value
                        idx = idx + 2

                    Catch ex As Exception
                        MsgBox("no path to input file given")
                        idx = args.Count
                    End Try
                Case "-o", "--output"
                    Try
                        result.Add("--output", args(idx + 1)) ' The next argument contains the value
                        idx = idx + 2

                    Catch ex As Exception
                        MsgBox("no output folder given")
                        idx = args.Count
                    End Try
                Case "-b", "--base"
                    Try
                        result.Add("--base", args(idx + 1)) ' The next argument contains the value
                        idx = idx + 2

                    Catch ex As Exception
                        MsgBox("no base folder given")
                        idx = args.Count
                    End Try

                Case Else
                    ' Any other argument is stored as a key with value 0, converted to a string,
                    ' and parsing stops there, so later arguments are ignored.
                    result.Add(args(idx), 0) ' It is a flag - no value
                    idx = args.Count
            End Select

        End While

        Return result

    End Function

    ''' <summary>
    ''' Sends a line to runlog in background mode or to the console otherwise, matching where the
    ''' caller can see output.
    ''' </summary>
    Private Sub WriteToLog(text As String)
        If runsAsync Then
            runlog.AppendLine(text)
        Else
            Console.WriteLine(text)
        End If
    End Sub

    ''' <summary>
    ''' Composite-format overload: placeholders such as {0} are filled from the trailing arguments,
    ''' with the same routing as the plain overload.
    ''' </summary>
    Private Sub WriteToLog(format As String, ParamArray text As Object())
        If runsAsync Then
            runlog.AppendFormat(format, text).AppendLine()
        Else
            Console.WriteLine(format, text)
        End If
    End Sub

End Module
End Namespace
