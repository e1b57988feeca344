' Sets up and samples the starting state of each simulated particle: position, direction cosines,
' kinetic energy and speed. initialisatieBegin runs once and fills the module's private tables.
' Depending on sourceType, it reads either a file of ready starting states or a racetrack profile
' plus an energy/angle source (SRIM file or Thompson parameters). Afterwards genereer is called
' once per particle. It uses racetrackType to pick a sampler that draws from those tables, and it
' writes the shared particle globals (pos_*, n_*, E_lab, ksi, v_s, launchCell). The racetrack
' reader that ran must match the sampler racetrackType selects, because each sampler reads only
' the arrays its reader filled.
Namespace simtracalc
Module ModuleBegin

    Friend sourceType As Integer
    Friend bestandVertrekData As String
    Friend herhalingVertrekData As Integer
    Friend Nsim, NautoSave As Integer
    Friend bestandRaceTrack As String
    Friend bronEnergie As Integer
    Friend bestandSRIM As String
    Friend isSputterSimulatie As Boolean
    Friend E_ion, U_s, E_sput As Double
    Friend bronAngulair As Integer
    ''' <summary>
    ''' Polynomial coefficients for the angular rejection sampler; entries 0 to 5 are read, so at
    ''' least six must be present when bronAngulair is 1.
    ''' </summary>
    Friend c_cos() As Double
    Friend eigenU_s As Boolean
    Friend racetrackType As Integer = -10  '-1 means file constaining initial data is loaded (sourceType=-1)
    Friend partialSave As Boolean = True
    Friend V_acceleration As Double


    ''' <summary>
    ''' Parameters passed to the voorWerp constructor when the magnetron is built for any sourceType
    ''' other than -1.
    ''' </summary>
    Friend magnetronPar As voorwerpParameters

#Region "Initialisatie"

    ''' <summary>
    ''' One-based index of the magnetron surface that particles are launched from; every sampler
    ''' reads vlakkenlijst(surfaceSputters - 1).
    ''' </summary>
    Friend surfaceSputters As Integer

    ''' <summary>
    ''' Offsets added to racetrack coordinates: s0 to the radial/u axis and t0 to the v/z axis of
    ''' the read distributions.
    ''' </summary>
    Friend raceTrack_s0, raceTrack_t0 As Double

    ''' <summary>
    ''' Rows of x, y, z, energy, n_x, n_y, n_z read by inlezenVertrekData; genereer copies a row
    ''' straight into the particle globals.
    ''' </summary>
    Private vertrekData()() As Double
    ''' <summary>
    ''' Index of the last row of vertrekData (row count minus one); -1 when no row was read.
    ''' </summary>
    Private M_vertrekData As Integer

    'initialisatie verdeling eerste sputtering
    Friend beginPos1D(,) As Double
    ''' <summary>
    ''' Last row index of beginPos1D; column 0 of that table holds radii and column 1 the normalised
    ''' cumulative weight, rising from 0 to exactly 1.
    ''' </summary>
    Friend M_beginPos1D As Integer

    ''' <summary>
    ''' Grid axes and cumulative tables for genereer2D: Fv is the marginal cumulative along v, and
    ''' Fuv(i, j) is the cumulative along u within v-column j.
    ''' </summary>
    Private beginPos2D_u() As Double
    Private beginPos2D_v() As Double
    Private beginPos2D_Fv() As Double
    Private beginPos2D_Fuv(,) As Double
    Private beginPos2D_f(,) As Double

    ''' <summary>
    ''' Tables for generateRotatable: row 0 column gives z positions and column 1 their cumulative;
    ''' theita_z holds the cumulative over angle for each z interval, with the angles in
    ''' beginPosKolom_theita.
    ''' </summary>
    Private beginPosDis_z(,) As Double
    Private beginposDis_theita_z(,) As Double
    Private beginPosKolom_theita() As Double

    Private beginPos2D()() As Double
    Private M_beginPos2D As Integer

    'initialisatie verletenergie afhankelijkheid sputteratio
    Private beginEnergieEnRichting()() As Double
    ''' <summary>
    ''' Last index of beginEnergieEnRichting, whose rows are {energy, direction cosine}; a negative
    ''' value makes initialisatieBegin stop the run.
    ''' </summary>
    Private M_beginEnergieEnRichting As Integer

    ''' <summary>
    ''' racetrack is the raw grid (or, in axial mode, a radius/value table); racetrackCut is the
    ''' grid with all-zero border rows and columns removed and scaled so its largest cell is 1.
    ''' </summary>
    Private racetrack(,) As Double
    Private racetrackCut(,) As Double

    ''' <summary>
    ''' Physical size of one grid cell along rows (t) and columns (s) of racetrackCut, used to turn
    ''' cell indices into surface coordinates.
    ''' </summary>
    Friend rowResolution As Double
    Friend colResolution As Double
    ''' <summary>
    ''' Index of the grid cell treated as the origin, expressed in racetrackCut coordinates after
    ''' trimming.
    ''' </summary>
    Private centerCol, centerRow As Integer
    ''' <summary>
    ''' Radius range and radius column of the axially symmetric profile, filled by
    ''' importAxialSymmetricalRacetrack.
    ''' </summary>
    Private rmin, rmax As Double
    Private xval() As Double

    ''' <summary>
    ''' Thompson cumulative value at the highest allowed energy; energy sampling draws its uniform
    ''' variate from [0, FT_Emax) so no sample exceeds that energy.
    ''' </summary>
    Private FT_Emax As Double

    Friend magnetron As voorWerp


    'Procedure to initialize module 
    Public Sub initialisatieBegin()
        'Importing data and test toepassing
        If sourceType = -1 Then
            'initial data from file
            Try
                ' With a starting-state file, the simulation count is the row count times the
                ' repeat factor; for example, 250 rows read with herhalingVertrekData 4 give Nsim
                ' 1000. Any read error is logged and sets terminate instead of propagating.
                inlezenVertrekData(bestandVertrekData, vertrekData, M_vertrekData)
                Nsim = (M_vertrekData + 1) * herhalingVertrekData

            Catch ex As IO.FileNotFoundException
                runlog.AppendLine("File with the initial data could not be found")
                runlog.AppendLine("Simulation aborted")
                terminate = True
            Catch ex As Exception
                runlog.AppendLine("File with the initial data could not be read properly" & vbNewLine & ex.Message.ToString)
                runlog.AppendLine("Simulation aborted")
                terminate = True
            End Try

        Else
            'Configuration of the magnetron
            magnetron = New voorWerp(magnetronPar)

            ' The racetrack reader is chosen by sourceType, while genereer later picks the sampler
            ' by racetrackType. For example, sourceType 2 fills the rotatable tables that
            ' generateRotatable reads, and sourceTypes 1 (with racetrackType 2) and 3 fill
            ' racetrackCut. sourceType 0 reads no file.
            Try
                Select Case sourceType
                    Case 1
                        'if a place is provided and a generating function is chosen
                        Select Case racetrackType
                            Case 1
                                '1D
                                inlezenRacetrack1D(bestandRaceTrack, beginPos1D, M_beginPos1D)
                            Case 2
                                'in x,y
                                importRectangularRacetrack(bestandRaceTrack)
                        End Select

                    Case 2
                        inlezenRacetrackRot(bestandRaceTrack)
                    Case 3
                        importRectangularRacetrack(bestandRaceTrack)
                    Case 0
                        'bron van verstoven deeltje : initieel verdeling of verstuivingsplaatsen deeltjes, initieel angulair verdeling
                End Select
            Catch ex As IO.FileNotFoundException
                runlog.AppendLine("File with the racetrack could not be found")
                runlog.AppendLine("Simulation aborted")
                terminate = True
            Catch ex As Exception
                runlog.AppendLine("File with the racetrack data could not be read properly" & vbNewLine & ex.Message.ToString)
                runlog.AppendLine("Simulation aborted")
                terminate = True
            End Try

            Select Case bronEnergie
                Case 0
                    'source is computed with SRIM
                    'sources can be SRIM data file (.txt) with initial ion energies / reflected particles (backscattering)
                    Try
                        ' The sputter reader also applies the surface-binding correction and may
                        ' set U_s from the file; the backscatter reader keeps energies and cosines
                        ' as read.
                        If isSputterSimulatie Then
                            Console.WriteLine(bestandSRIM)
                            inlezenBeginEnergieEnRichtingSputter(bestandSRIM, beginEnergieEnRichting, M_beginEnergieEnRichting)
                        Else
                            inlezenBeginEnergieEnRichtingBackscatter(bestandSRIM, beginEnergieEnRichting, M_beginEnergieEnRichting)
                        End If
                        ' Both readers report an empty table as -1, for example when no row
                        ' matches the transported element or when the sputter reader's energy
                        ' filter drops every row.
                        If M_beginEnergieEnRichting < 0 Then
                            'there is no material match between transported particle and target material or no particles remained
                            runlog.AppendLine("Transported element was not found in the provided SRIM file or" & vbNewLine &
                                              "no particles remained after applying surface scattering" & vbNewLine & "Simulation terminated")
                            terminate = True
                        End If
                    Catch ex As IO.FileNotFoundException
                        runlog.AppendLine("The SRIM file could not be found")
                        runlog.AppendLine("Simulation aborted")
                        terminate = True
                    Catch ex As Exception
                        runlog.AppendLine("The SRIM file could not be read properly" & vbNewLine & ex.Message.ToString)
                        runlog.AppendLine("Simulation aborted")
                        terminate = True
                    End Try

                Case 1
                    'source is computed by SIMTRA using the Thompson distribution
                    If Not eigenU_s Then
                        ' Without a user value, the surface binding energy is taken from the
                        ' transported element's data.
                        U_s = TransElData.HeatSub
                    End If
                    Dim M_gas, M_obj As Double
                    ' The atomic-mass-unit factor cancels in gamma, which depends only on the mass
                    ' ratio. For equal masses gamma is 1; for 40 and 27 mass units it is
                    ' 4*40*27/67^2, about 0.962.
                    M_gas = GasElData.naturalweight * 1.66053886E-27
                    M_obj = TransElData.naturalweight * 1.66053886E-27
                    Dim gamma As Double = 4 * M_obj * M_gas / (M_obj + M_gas) ^ 2
                    Dim Emax As Double = 0.4 * gamma * 0.733 * E_ion - U_s
                    ' Cumulative Thompson fraction at Emax. For example, U_s = 4 eV and Emax = 12
                    ' eV give 144/256 = 0.5625, and genereerVertrekEnergieRichting then never
                    ' draws above that fraction.
                    FT_Emax = Emax ^ 2 / (Emax + U_s) ^ 2
                Case 2
                    'sputtering without thermalization
                    'deeltjes treffen magnetron op een bepaalde energie E_sput
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Produces one particle's start state by dispatching on racetrackType, converts the resulting
    ''' energy to a speed, and nudges the position along the direction. Each branch must set pos_*,
    ''' n_* and E_lab before the shared tail runs.
    ''' </summary>
    Public Sub genereer()

        Select Case racetrackType
            Case -1
                ' Starting rows are reused cyclically by particle number; with 3 rows, particle 4
                ' takes row 1. This is why Nsim is a multiple of the row count.
                Dim j As Integer = deeltjeNr Mod (M_vertrekData + 1)

                'eerste input: uit vertrekdata
                pos_x = vertrekData(j)(0)
                pos_y = vertrekData(j)(1)
                pos_z = vertrekData(j)(2)
                E_lab = vertrekData(j)(3)
                n_x = vertrekData(j)(4)
                n_y = vertrekData(j)(5)
                n_z = vertrekData(j)(6)
                ' ksi is set to the z direction cosine here, matching what
                ' genereerVertrekEnergieRichting sets in the sampled branches.
                ksi = n_z

            Case 0
                'initiele plaats en richting random binnen een bepaalde hoek vanuit electrodengeometrie
                genereer0D()

            Case 1
                'initiele plaats en richting random vanuit 1D inputfunctie vanuit magnetronparameters
                genereer1D()

            Case 2
                'racetrack (2D) from a profilometry file
                generateFromProfilometryFile()

            Case 3
                generateRotatable()
        End Select

        ' E_lab is in electronvolts; multiplying by the elementary charge gives joules, and v =
        ' sqrt(2E/m) gives the speed in metres per second for mass m_s.
        v_s = Math.Sqrt(2 * E_lab * 1.6021765299999998E-19 / m_s)

        'verplaats het deeltje een stukje ten opzichte van zijn originele positie
        'geeft kans op juiste invoer oppervlaktevlak: magnetron zonder extra informatie
        pos_x += 2 * eps * n_x
        ' The offset is two eps along the flight direction, so a particle starting on a surface is
        ' moved off it before tracking begins.
        pos_y += 2 * eps * n_y
        pos_z += 2 * eps * n_z

    End Sub

    '0D functie: GEEN GEGEVENS INITIELE PLAATS
    Public Sub genereer0D()
        'Begin in het midden van de magnetron
        pos_x = magnetron.x0
        ' Without position data, every particle starts at the magnetron reference point.
        pos_y = magnetron.y0
        pos_z = magnetron.z0

        'Launch the particle in a random direction
        Dim richtingV() As Double = genereerVertrekEnergieRichting()
        n_x = richtingV(0)
        n_y = richtingV(1)
        ' The sampled z cosine is always non-negative, so a random sign sends half the particles
        ' into each hemisphere.
        n_z = richtingV(2) * Math.Sign(2 * rand.genrand_real2() - 1)
    End Sub

    'functie genereert grootheden op basis verdeling 1D initieel
    Public Sub genereer1D()
        'Radius waar initiele partikel vertrekt
        Dim r_rand = rand.genrand_real2()
        ' The radius is drawn by inverting the cumulative radial table from inlezenRacetrack1D.
        Dim j As Integer = 0
        ' The table starts at cumulative 0 and ends at exactly 1, and genrand_real2 is below 1.
        ' The loop therefore stops at some j of at least 1, and j - 1 and j bracket r_rand.
        Do While beginPos1D(j, 1) <= r_rand
            j += 1
        Loop
        Dim r_launch As Double, theta_launch As Double
        ' interpoleer receives the two bracketing cumulative values, then the two matching radii,
        ' then the drawn value, and returns the radius.
        r_launch = interpoleer(beginPos1D(j - 1, 1), beginPos1D(j, 1), beginPos1D(j - 1, 0), beginPos1D(j, 0), r_rand)

        'Give the launch point an angle : between 0 and 2 Pi
        theta_launch = 2 * Math.PI * rand.genrand_real2()

        'Determine the launch point
        Dim s_launch, t_launch As Double
        ' The azimuth is uniform, so the radial table alone sets the ring density; the ring centre
        ' is offset by raceTrack_s0 and raceTrack_t0.
        s_launch = r_launch * Math.Cos(theta_launch) + raceTrack_s0
        t_launch = r_launch * Math.Sin(theta_launch) + raceTrack_t0

        'launch position
        Dim launchPos() As Double = magnetron.vlakkenlijst(surfaceSputters - 1).positieUit_st(s_launch, t_launch)
        '1 surface has to be defined!

        'launch direction is random after cosine
        Dim launchVector() As Double = magnetron.vlakkenlijst(surfaceSputters - 1).richtingUit_stw(s_launch, t_launch, genereerVertrekEnergieRichting())

        pos_x = launchPos(0)
        pos_y = launchPos(1)
        pos_z = launchPos(2)

        n_x = launchVector(0)
        n_y = launchVector(1)
        n_z = launchVector(2)
        ' The surface converts (s, t) into a 3D point and turns the locally sampled direction into
        ' global coordinates; the launch cell is computed at depth 0.
        launchCell = magnetron.vlakkenlijst(surfaceSputters - 1).CalcLaunchCell(s_launch, t_launch, 0)
        Return
    End Sub
    'functie genereert grootheden op basis van verdeling 2D initieel
    Public Sub genereer2D()

        ' Two-stage inverse sampling: first a v interval from the marginal cumulative Fv, then a u
        ' interval from the conditional cumulative of that v interval (column j - 1 of Fuv).
        Dim r_rand = rand.genrand_real2()
        Dim j = 0

        Do While beginPos2D_Fv(j) <= r_rand
            j += 1
        Loop

        'Determine the launch point
        Dim s1_rand = rand.genrand_real2()
        Dim i1 As Integer = 0
        ' Only column j - 1 is searched, because Fuv has one column per v interval while Fv has
        ' one entry per v grid line.
        Do While beginPos2D_Fuv(i1, j - 1) <= s1_rand
            i1 += 1
        Loop
        Dim s1_launch, t1_launch As Double

        ' The v and u values are grid coordinates; u2s and v2t below map them back to surface s
        ' and t.
        t1_launch = interpoleer(beginPos2D_Fv(j - 1), beginPos2D_Fv(j), beginPos2D_v(j - 1), beginPos2D_v(j), r_rand)
        s1_launch = interpoleer(beginPos2D_Fuv(i1 - 1, j - 1), beginPos2D_Fuv(i1, j - 1), beginPos2D_u(i1 - 1), beginPos2D_u(i1), s1_rand)
        '''the rotatable needs transforming : 
        Dim s_launch As Double = magnetron.vlakkenlijst(surfaceSputters - 1).u2s(s1_launch)
        Dim t_launch As Double = magnetron.vlakkenlijst(surfaceSputters - 1).v2t(t1_launch)

        '1 surface has to be defined!
        Dim launchPos() As Double = magnetron.vlakkenlijst(surfaceSputters - 1).positieUit_st(s_launch, t_launch)

        Dim launchVector() As Double = magnetron.vlakkenlijst(surfaceSputters - 1).richtingUit_stw(s_launch, t_launch, genereerVertrekEnergieRichting())
        '''1 surface has to be defined!

        pos_x = launchPos(0)
        pos_y = launchPos(1)
        pos_z = launchPos(2)


        n_x = launchVector(0)
        n_y = launchVector(1)
        n_z = launchVector(2)

    End Sub


    Public Sub generateRotatable()
        Dim r_rand = rand.genrand_real2()
        Dim j = 0
        ' The z position is drawn from the cumulative table read by inlezenRacetrackRot, with
        ' column 1 holding cumulative values and column 0 the z positions.
        Do While beginPosDis_z(j, 1) <= r_rand
            j += 1
        Loop

        Dim z1, z2 As Double
        z1 = beginPosDis_z(j - 1, 0)
        z2 = beginPosDis_z(j, 0)

        Dim cumz1, cumz2 As Double
        cumz1 = beginPosDis_z(j - 1, 1)
        cumz2 = beginPosDis_z(j, 1)

        Dim z As Double = interpoleer(cumz1, cumz2, z1, z2, r_rand)

        Dim theita_rand = rand.genrand_real2()
        Dim k = 0
        ' The angle is then drawn from the cumulative table belonging to the chosen z interval j -
        ' 1.
        Do While beginposDis_theita_z(k, j - 1) <= theita_rand
            k += 1
        Loop

        Dim theita1, theita2 As Double
        theita1 = beginPosKolom_theita(k - 1)
        theita2 = beginPosKolom_theita(k)

        Dim cumtheita1, cumtheita2 As Double
        cumtheita1 = beginposDis_theita_z(k - 1, j - 1)
        cumtheita2 = beginposDis_theita_z(k, j - 1)

        ' After interpolation the angle and z are mapped onto surface coordinates: the angle via
        ' u2s and z via v2t.
        Dim theita As Double = interpoleer(cumtheita1, cumtheita2, theita1, theita2, theita_rand)


        Dim launchx As Double = z
        Dim launchy As Double = theita
        Dim s_launch As Double = magnetron.vlakkenlijst(surfaceSputters - 1).u2s(launchy)
        Dim t_launch As Double = magnetron.vlakkenlijst(surfaceSputters - 1).v2t(launchx)

        '1 surface has to be defined!
        Dim launchPos() As Double = magnetron.vlakkenlijst(surfaceSputters - 1).positieUit_st(s_launch, t_launch)

        Dim launchVector() As Double = magnetron.vlakkenlijst(surfaceSputters - 1).richtingUit_stw(s_launch, t_launch, genereerVertrekEnergieRichting())
        '1 surface has to be defined!
        pos_x = launchPos(0)
        pos_y = launchPos(1)
        pos_z = launchPos(2)


        n_x = launchVector(0)
        n_y = launchVector(1)
        n_z = launchVector(2)

        ' The launch cell is computed from the sine and cosine of the sampled angle together with
        ' z, not from s and t.
        launchCell = magnetron.vlakkenlijst(surfaceSputters - 1).CalcLaunchCell(Math.Sin(theita), Math.Cos(theita), z)

    End Sub

    ''' <summary>
    ''' Samples a launch point from the trimmed, normalised racetrack grid by rejection, then maps
    ''' it onto the sputtering surface using the surface origin and axes.
    ''' </summary>
    Public Sub generateRectangularRacetrack()
        Dim ycord As Integer = Microsoft.VisualBasic.UBound(racetrackCut, 1)
        Dim xcord As Integer = Microsoft.VisualBasic.UBound(racetrackCut, 2)

        Dim found As Boolean = False
        Dim x0 As Integer
        Dim z0 As Integer

        Do While found = False
            ' Row and column indices are uniform over 0..UBound; for a 5-row grid, floor(rand*5)
            ' gives 0 to 4.
            x0 = Math.Floor(rand.genrand_real2() * (ycord + 1))
            z0 = Math.Floor(rand.genrand_real2() * (xcord + 1))
            ' A cell is accepted with probability equal to its normalised value, so a cell at 1
            ' always passes and a cell at 0 never does. The loop runs until a cell is accepted,
            ' which requires at least one positive cell.
            If (rand.genrand_real2() < racetrackCut(x0, z0)) Then
                found = True
            End If
        Loop

        ' Coordinates are measured from the centre cell's lower edge, plus a uniform offset within
        ' the cell; column offsets go along s and row offsets along t.
        Dim s = (z0 - centerCol) * colResolution + colResolution * rand.genrand_real2()
        Dim t = (x0 - centerRow) * rowResolution + rowResolution * rand.genrand_real2()
        Dim u As Double = 0
        Dim richting() As Double = genereerVertrekEnergieRichting()

        Dim record0 = richting(0)
        Dim record1 = richting(1)
        Dim record2 = richting(2)

        'adjust for position
        Dim x0c = magnetron.vlakkenlijst(surfaceSputters - 1).x0
        Dim y0c = magnetron.vlakkenlijst(surfaceSputters - 1).y0
        Dim z0c = magnetron.vlakkenlijst(surfaceSputters - 1).z0

        'adjust vectors for orientation
        Dim nvs = magnetron.vlakkenlijst(surfaceSputters - 1).ua
        Dim nvt = magnetron.vlakkenlijst(surfaceSputters - 1).ub
        Dim nvu = magnetron.vlakkenlijst(surfaceSputters - 1).uc

        ' The point lies in the surface plane at height u = 0, built from the origin plus s and t
        ' along the surface axes ua and ub.
        pos_x = x0c + s * nvs(0) + t * nvt(0) + u * nvu(0)
        pos_y = y0c + s * nvs(1) + t * nvt(1) + u * nvu(1)
        pos_z = z0c + s * nvs(2) + t * nvt(2) + u * nvu(2)

        ' The sampled direction is expressed in the surface frame (ua, ub, uc) and converted to
        ' global components here.
        n_x = record0 * nvs(0) + record1 * nvt(0) + record2 * nvu(0)
        n_y = record0 * nvs(1) + record1 * nvt(1) + record2 * nvu(1)
        n_z = record0 * nvs(2) + record1 * nvt(2) + record2 * nvu(2)

        launchCell = magnetron.vlakkenlijst(surfaceSputters - 1).CalcLaunchCell(s, t, 0)
        Return
    End Sub

    ''' <summary>
    ''' Same rejection sampling and surface mapping as generateRectangularRacetrack, but the cell
    ''' offset is measured from a centre that may be half a cell shifted and is jittered
    ''' symmetrically about the cell centre.
    ''' </summary>
    Public Sub generateFromProfilometryFile()
        Dim ycord As Integer = Microsoft.VisualBasic.UBound(racetrackCut, 1)
        Dim xcord As Integer = Microsoft.VisualBasic.UBound(racetrackCut, 2)

        Dim found As Boolean = False
        Dim x0 As Integer
        Dim z0 As Integer

        Do While found = False
            x0 = Math.Floor(rand.genrand_real2() * (ycord + 1))
            z0 = Math.Floor(rand.genrand_real2() * (xcord + 1))
            If (rand.genrand_real2() < racetrackCut(x0, z0)) Then
                found = True
            End If
        Loop

        ' When centerCol is even, 0.5 is added to the centre; when it is odd, nothing is added.
        ' For example, centerCol 4 gives a centre of 4.5, so column 4 yields s between -1 and 0
        ' cells. centerCol 3 gives column 3 an s between -0.5 and +0.5 cells.
        Dim s = (z0 - (centerCol + ((centerCol + 1) Mod 2) * 0.5)) * colResolution + colResolution * (rand.genrand_real2() - 0.5)
        Dim t = (x0 - (centerRow + ((centerRow + 1) Mod 2) * 0.5)) * rowResolution + rowResolution * (rand.genrand_real2() - 0.5)
        Dim u As Double = 0
        Dim richting() As Double = genereerVertrekEnergieRichting()

        Dim record0 = richting(0)
        Dim record1 = richting(1)
        Dim record2 = richting(2)

        'adjust for position
        Dim x0c = magnetron.vlakkenlijst(surfaceSputters - 1).x0
        Dim y0c = magnetron.vlakkenlijst(surfaceSputters - 1).y0
        Dim z0c = magnetron.vlakkenlijst(surfaceSputters - 1).z0

        'adjust vectors for orientation
        Dim nvs = magnetron.vlakkenlijst(surfaceSputters - 1).ua
        Dim nvt = magnetron.vlakkenlijst(surfaceSputters - 1).ub
        Dim nvu = magnetron.vlakkenlijst(surfaceSputters - 1).uc

        pos_x = x0c + s * nvs(0) + t * nvt(0) + u * nvu(0)
        pos_y = y0c + s * nvs(1) + t * nvt(1) + u * nvu(1)
        pos_z = z0c + s * nvs(2) + t * nvt(2) + u * nvu(2)

        n_x = record0 * nvs(0) + record1 * nvt(0) + record2 * nvu(0)
        n_y = record0 * nvs(1) + record1 * nvt(1) + record2 * nvu(1)
        n_z = record0 * nvs(2) + record1 * nvt(2) + record2 * nvu(2)

        ' Unlike generateRectangularRacetrack, this passes u (zero here) as the third launch-cell
        ' argument.
        launchCell = magnetron.vlakkenlijst(surfaceSputters - 1).CalcLaunchCell(s, t, u)

    End Sub

    ''' <summary>
    ''' Samples a radius by rejection against the normalised axial profile, draws a uniform azimuth,
    ''' and maps the resulting in-plane point and the sampled direction onto the launch surface.
    ''' </summary>
    Public Sub generateFromAxialSymmetrical()

        'axially symmetrical
        Dim found As Boolean = False
        Dim r_launch As Double
        Do While found = False
            ' The radius starts at rmin and spans a width of rmax.
            r_launch = (rmax) * rand.genrand_real2() + rmin
            ' The radius column must be ascending for the interval search to find a bracket; when
            ' none is found, both indices are 0.
            Dim indexRange() As Integer = getIntervalIndices(xval, r_launch)

            Dim ry1 As Double = racetrack(indexRange(0), 0)
            Dim ry2 As Double = racetrack(indexRange(1), 0)
            Dim rz1 As Double = racetrack(indexRange(0), 1)
            Dim rz2 As Double = racetrack(indexRange(1), 1)
            ' Linear interpolation of the normalised profile between the bracketing table rows.
            ' For example, values 0.2 at r = 1 and 0.6 at r = 2 give 0.4 at r = 1.5, accepted 40
            ' percent of the time.
            Dim z As Double = ((rz2 - rz1) / (ry2 - ry1)) * (r_launch - ry1) + rz1

            If rand.genrand_real2() < (z) Then
                found = True
            End If
        Loop

        Dim x As Double
        Dim y As Double
        ' The azimuth is uniform over a full turn, and the point uses x along ua and y along ub on
        ' the surface.
        Dim theta_launch As Double = 2 * Math.PI * rand.genrand_real2
        x = r_launch * Math.Cos(theta_launch)
        y = r_launch * Math.Sin(theta_launch)
        Dim u As Double = 0

        Dim richtingV() As Double = genereerVertrekEnergieRichting()
        Dim records0 = richtingV(0)
        Dim records1 = richtingV(1)
        Dim records2 = richtingV(2)

        'adjust for position
        Dim x0 = magnetron.vlakkenlijst(surfaceSputters - 1).x0
        Dim y0 = magnetron.vlakkenlijst(surfaceSputters - 1).y0
        Dim z0 = magnetron.vlakkenlijst(surfaceSputters - 1).z0

        'adjust vectors for orientation
        Dim nvs As Double() = magnetron.vlakkenlijst(surfaceSputters - 1).ua
        Dim nvt As Double() = magnetron.vlakkenlijst(surfaceSputters - 1).ub
        Dim nvu As Double() = magnetron.vlakkenlijst(surfaceSputters - 1).uc


        pos_x = x0 + x * nvs(0) + y * nvt(0) + u * nvu(0)
        pos_y = y0 + x * nvs(1) + y * nvt(1) + u * nvu(1)
        pos_z = z0 + x * nvs(2) + y * nvt(2) + u * nvu(2)


        n_x = records0 * nvs(0) + records1 * nvt(0) + records2 * nvu(0)
        n_y = records0 * nvs(1) + records1 * nvt(1) + records2 * nvu(1)
        n_z = records0 * nvs(2) + records1 * nvt(2) + records2 * nvu(2)

    End Sub

    ''functie genereert richting van het deeltje
    ''voorwaarde noodzakelijke data ingelezen in variabele: beginEnergieEnRichting indien bron gekozen van type 0
    Public Function genereerVertrekEnergieRichting() As Double()
        ' Draws the launch energy and polar direction in the surface's local frame: z is along the
        ' surface axis uc, and x and y are at a random azimuth. It also sets E_lab and ksi. The
        ' energy and angle sources are chosen independently by bronEnergie and bronAngulair.
        Dim i As Integer
        Select Case bronEnergie
            '-	Gebruik SRIM-data en kies random uit input, wijs gekozen waarde toe
            Case 0
                ' Picks a uniformly random SRIM row from 0 to M_beginEnergieEnRichting. The same
                ' index i is reused by the angle step when bronAngulair is 0.
                i = Math.Floor((M_beginEnergieEnRichting + 1) * rand.genrand_real2)
                E_lab = beginEnergieEnRichting(i)(0)
            Case 1
                Dim randFraction As Double
                randFraction = FT_Emax * rand.genrand_real2
                ' This inverts the Thompson cumulative F(E) = E^2/(E+U_s)^2, since E =
                ' U_s*sqrt(R)/(1-sqrt(R)) equals the expression used. With U_s = 4 and R = 0.5625,
                ' E = 4*0.75/0.25 = 12 eV.
                E_lab = U_s * (randFraction + Math.Sqrt(randFraction)) / (1 - randFraction)
                'sputtering ratio depends on energy
                'thompson distribution
            Case 2
                E_lab = E_sput
                'sputtering without thermalisation
                'sputtering energy is given as initial data 

            Case 3
                'gebruik gegeven formule : E_ver=E_max((1-rnd1)/(1+rnd1*(E_max-E_min)))
            Case Else
                'nog niets
        End Select
        'sputtering ratio depends on angle
        Dim theta As Double
        Dim somcos As Double = 0
        Select Case bronAngulair
            Case 0
                ' The angle value here is the stored direction cosine of row i. Because i is
                ' assigned only in energy case 0, any other energy source reads row 0.
                theta = beginEnergieEnRichting(i)(1)
            Case 1
                ' Rejection sampling of the cosine on [0, 1): a draw is kept when a second uniform
                ' number does not exceed the polynomial sum of c_cos(k)*cos^k.
                Do

                    theta = rand.genrand_real2()
                    somcos = 0
                    For k As Integer = 0 To 5
                        somcos += c_cos(k) * theta ^ k
                    Next
                Loop While rand.genrand_real2 > somcos

            Case 2
                'gebruik gegeven formule : E_ver=E_max((1-rnd1)/(1+rnd1*(E_max-E_min)))

        End Select

        '''correction: V_acceleration
        theta = Math.Sqrt((E_lab * (theta) ^ 2 + V_acceleration) / (E_lab + V_acceleration))
        ' Before this line, the preceding statement adds V_acceleration to the normal energy
        ' component: the new cosine is sqrt((E cos^2 + V)/(E + V)). For E = 10, cosine 0.6 and V =
        ' 5, that gives sqrt(8.6/15), about 0.757, and E_lab becomes 15.
        E_lab += V_acceleration
        '''--------------------------------------------

        ksi = (theta)

        ' theta holds a cosine, so the transverse components use sqrt(1 - cos^2) at a uniform
        ' azimuth, giving a unit vector.
        Dim theta2 As Double = 2 * Math.PI * rand.genrand_real2()

        Dim n_x0 As Double = (Math.Sqrt(1 - (theta) ^ 2) * Math.Cos(theta2))
        Dim n_y0 As Double = (Math.Sqrt(1 - (theta) ^ 2) * Math.Sin(theta2))
        Dim n_z0 As Double = ksi

        Return {n_x0, n_y0, n_z0}
    End Function

#End Region


    ''' <summary>
    ''' Reads tab-separated starting states after one header line into a jagged table, then reports
    ''' the last row index through M. Rows need at least seven numbers for genereer.
    ''' </summary>
    Sub inlezenVertrekData(ByVal bestand As String, ByRef tabel As Double()(), ByRef M As Integer)

        Dim errCount As Integer = 0
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(bestand)
            'textstream, elk getal steeds gescheiden door dezelfde delimiter (tab)

            MyReader.Delimiters = New String() {vbTab}
            ' Capacity grows in steps of one million rows, and the table is trimmed to the rows
            ' actually read at the end.
            Dim TableIncrement As Integer = 1000000
            Dim TableSize As Integer = TableIncrement  'startwaarde nooit 0!!
            ReDim tabel(TableSize)
            Dim p As Integer = 0 'teller van TabelData (inclusief footer)

            'Header reading code
            MyReader.ReadLine()
            Do While Not MyReader.EndOfData
                Try
                    'Resizing of the table
                    If p > TableSize Then
                        TableSize += TableIncrement
                        ReDim Preserve tabel(TableSize)
                    End If
                    'Data reading code (same for each file type for now)
                    Dim fields As String() = MyReader.ReadFields()

                    'empty trailing fields are not stored
                    Dim indx As Integer = fields.GetUpperBound(0)

                    ' Trailing empty fields are dropped so each row holds only its numbers. A line
                    ' whose fields are all empty runs the index below zero, which throws and is
                    ' counted as a bad line.
                    Do While fields(indx) = String.Empty
                        indx -= 1
                    Loop
                    ReDim tabel(p)(indx)


                    For i = 0 To indx
                        tabel(p)(i) = CDbl(fields(i))
                    Next
                    p += 1
                Catch ex As Exception
                    errCount += 1
                    ' Up to four bad lines are logged and skipped; the fifth throws, and
                    ' initialisatieBegin catches that and aborts.
                    If errCount < 5 Then
                        runlog.AppendFormat("error: {0} occured while reading the file with the initial data, line {1} will be skipped", ex.Message, MyReader.LineNumber).AppendLine()
                    Else
                        Throw New Exception("To many bad lines in the file with the initial data")
                    End If
                End Try
            Loop
            ' M is the last filled index, so an empty file gives -1 and ReDim leaves a zero-length
            ' table.
            M = p - 1

            ReDim Preserve tabel(M)

        End Using
    End Sub

    ''' <summary>
    ''' Reads a radial profile of (radius, value) pairs and builds a normalised cumulative
    ''' distribution over area, so that uniform sampling of column 1 picks radii in proportion to
    ''' ring area times profile value.
    ''' </summary>
    Sub inlezenRacetrack1D(ByVal bestand As String, ByRef F(,) As Double, ByRef M As Integer)
        'inlezenbestand, percentagelijnstukjes, percentagedoorlopen data
        Dim indTmp As Double()()
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(bestand)
            'textstream, elk getal steeds gescheiden door whitespace
            MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            'Delimiters bepalen
            Dim delimeters As Char() = Nothing
            Dim lc As Integer = 10000
            indTmp = New Double(lc)() {}


            Dim p As Integer = 0

            'Data reading code
            Do While Not MyReader.EndOfData
                Try
                    ' A Nothing delimiter array makes String.Split break on whitespace, so any run
                    ' of spaces or tabs separates the two columns.
                    Dim split As String() = MyReader.ReadLine().Split(delimeters, StringSplitOptions.RemoveEmptyEntries)

                    'Resizing of the table
                    If p > lc Then
                        lc += 10000
                        ReDim Preserve indTmp(lc)
                    End If
                    indTmp(p) = New Double(1) {}
                    indTmp(p)(0) = CDbl(split(0))
                    indTmp(p)(1) = CDbl(split(1))
                    p += 1
                Catch ex As Exception
                    ' Unparseable lines are logged and skipped without a limit, so M counts only
                    ' valid pairs.
                    runlog.AppendLine("An error occured during the reading of the racetrack: line " & MyReader.LineNumber & "is not valid and will be skipped." & vbNewLine & ex.Message)
                End Try
            Loop
            M = p - 1

            ReDim Preserve indTmp(M)
        End Using

#Region "Cumulatieve verdeling over de straal"
        Dim dA(M - 1) As Double
        For cs = 0 To M - 1
            'Differential area of the ring between two radii
            Dim r_i1 As Double = indTmp(cs + 1)(0)
            Dim r_i0 As Double = indTmp(cs)(0)
            Dim v_1 As Double = indTmp(cs + 1)(1)
            Dim v_0 As Double = indTmp(cs)(1)
            ' The profile is linear between two radii, v(r) = a*r + b, so the ring integral is
            ' 2*pi*(a(r1^3 - r0^3)/3 + b(r1^2 - r0^2)/2). For r0 = 0, r1 = 1 and v = 1 at both
            ' ends, this gives pi, the unit disk area.
            dA(cs) = 2 * Math.PI * (((v_1 - v_0) / (r_i1 - r_i0)) * ((r_i1) ^ 3 - (r_i0) ^ 3) / 3 + ((r_i1 * v_0 - r_i0 * v_1) / (r_i1 - r_i0)) * ((r_i1) ^ 2 - (r_i0) ^ 2) / 2)
        Next

        ReDim F(M, 1)
        F(0, 0) = indTmp(0)(0)
        F(0, 1) = 0
        For cs = 1 To M
            F(cs, 0) = indTmp(cs)(0)
            ' F(0,1) starts at 0 and each step adds the area of the previous ring, so F(M,1) holds
            ' the total.
            F(cs, 1) = F(cs - 1, 1) + dA(cs - 1)
        Next

        'cumulatieve verdeling normaliseren = 1
        For cs = 0 To M - 1
            ' Every entry is divided by the total, and the last entry is then set to exactly 1 so
            ' the search loop in genereer1D always stops.
            F(cs, 1) = F(cs, 1) / F(M, 1)
        Next
        F(M, 1) = 1
        Return

#End Region
    End Sub

    ''' <summary>
    ''' Builds 2D sampling tables from a grid file. Row 0 holds s coordinates and row 1 holds t
    ''' coordinates, each shifted by the given offset and mapped to u and v by the surface. The rows
    ''' after that hold values either per cell or per grid corner.
    ''' </summary>
    Sub inlezenRacetrack2D(ByVal bestand As String, ByRef u As Double(), ByRef v As Double(), ByVal s_0 As Double, ByVal t_0 As Double,
                           ByRef F_v() As Double, ByRef F_u_v(,) As Double, ByRef f(,) As Double)
        'inlezeding gewijzigd: eerste kolom coordinaat s (m), eerste rij coordinaat t (m)

        'inlezenbestand, percentagelijnstukjes, percentagedoorlopen data
        Dim transformedData()() As Double = Transformatie(bestand)

        ' There are r0 + 1 u grid lines and k0 + 1 v grid lines, so the grid has r0 by k0 cells.
        Dim r0 As Integer = transformedData(0).Length - 1
        ReDim u(r0)
        For k As Integer = 0 To r0
            u(k) = magnetron.vlakkenlijst(surfaceSputters - 1).s2u(transformedData(0)(k) + s_0)
        Next

        Dim k0 As Integer = transformedData(1).Length - 1
        ReDim v(k0)
        For k As Integer = 0 To k0
            v(k) = magnetron.vlakkenlijst(surfaceSputters - 1).t2v(transformedData(1)(k) + t_0)
        Next

        'normaliseerde verdeling
        ReDim F_v(k0)
        ReDim F_u_v(r0, k0 - 1)
        Dim meanfcase1 As Boolean
        ' If the first value row has exactly k0 entries, values are per cell; otherwise they are
        ' taken as corner values on the full (r0 + 1) by (k0 + 1) grid.
        If transformedData(2).Length = k0 Then
            meanfcase1 = True
            ReDim f(r0 - 1, k0 - 1)
        Else
            meanfcase1 = False
            ReDim f(r0, k0)
        End If

        For k1 As Integer = 0 To UBound(f, 1)
            For k2 As Integer = 0 To UBound(f, 2)
                f(k1, k2) = transformedData(k1 + 2)(k2)
            Next
        Next

        'om te voorkomen dataverlies bij ombinning
        Dim meshf(r0 - 1, k0 - 1) As Double
        If meanfcase1 Then
            For i As Integer = 0 To r0 - 1
                For j As Integer = 0 To k0 - 1
                    meshf(i, j) = f(i, j)
                Next
            Next
        Else
            'waarden in de hoekpunten worden gemiddeld per cel
            For i As Integer = 0 To r0 - 1
                For j As Integer = 0 To k0 - 1
                    ' Corner values are averaged over the four corners of each cell and multiplied
                    ' by the cell's area in u-v. Per-cell values are copied without area
                    ' weighting.
                    meshf(i, j) = (f(i, j) + f(i + 1, j) + f(i, j + 1) + f(i + 1, j + 1)) / 4 * Math.Abs(u(i + 1) - u(i)) * Math.Abs(v(j + 1) - v(j))
                Next
            Next
        End If

        'Fv-verdeling : naar verticale as
        For j As Integer = 0 To k0 - 1
            ' F_v starts at zero, so each entry is the previous one plus the summed weight of
            ' v-column j; F_v(0) stays 0.
            F_v(j + 1) += F_v(j)
            For i As Integer = 0 To r0 - 1
                F_v(j + 1) += meshf(i, j)
            Next
        Next
        'cumulatieve verdeling normaliseren = 1
        For j As Integer = 0 To k0
            ' After normalisation, F_v runs from 0 to 1, as the search loop in genereer2D
            ' requires.
            F_v(j) = F_v(j) / F_v(k0)
        Next

        'Fu-v-verdeling : horizontale as
        For j As Integer = 0 To k0 - 1
            For i As Integer = 0 To r0 - 1
                ' Within each v column, the u cumulative starts at 0 and is normalised by the
                ' column total, so each column ends at 1.
                F_u_v(i + 1, j) = F_u_v(i, j) + meshf(i, j)
            Next
            'cumulatieve verdeling normaliseren
            For i As Integer = 0 To r0
                F_u_v(i, j) = F_u_v(i, j) / F_u_v(r0, j)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Reads ready-made 2D cumulative tables for genereer2D. The first line gives the counts row
    ''' and col. Next come col + 1 v positions and col + 1 Fv values. Then there are row + 1 lines,
    ''' each a u position followed by col conditional cumulative values.
    ''' </summary>
    Sub inlezenRacetrack2D_distr(ByVal bestand As String)
        'staat nog niet in Magnetron : cumulatieve distributie's items bedekking over volledig oppervlak

        'inlezenbestand, percentagelijnstukjes, percentagedoorlopen data
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(bestand)
            'textstream, elk getal steeds gescheiden door dezelfde delimiter (" ", "space")
            MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited

            Dim delimeters As Char() = " "

            'Resize table after reading first line of file
            Dim firstLine As String() = MyReader.ReadLine().Split(delimeters, StringSplitOptions.RemoveEmptyEntries)
            Dim row As Integer = CInt(firstLine(0))
            Dim col As Integer = CInt(firstLine(1))

            ' v has one more entry than there are v intervals, while Fuv has one column per
            ' interval, matching the column j - 1 lookup in genereer2D.
            ReDim beginPos2D_v(col)
            ReDim beginPos2D_Fv(col)
            ReDim beginPos2D_Fuv(row, col - 1)
            ReDim beginPos2D_u(row)

            Dim splitData As String()

            'read v
            splitData = MyReader.ReadLine().Split(delimeters, StringSplitOptions.RemoveEmptyEntries)
            For i = 0 To col
                ' Stored v and u positions include the raceTrack_t0 and raceTrack_s0 offsets.
                beginPos2D_v(i) = CDbl(splitData(i)) + raceTrack_t0
            Next

            'read Fv
            splitData = MyReader.ReadLine().Split(delimeters, StringSplitOptions.RemoveEmptyEntries)
            For j = 0 To col
                beginPos2D_Fv(j) = CDbl(splitData(j))
            Next

            For i = 0 To row
                splitData = MyReader.ReadLine().Split(delimeters, StringSplitOptions.RemoveEmptyEntries)
                beginPos2D_u(i) = CDbl(splitData(0)) + raceTrack_s0
                For j = 0 To col - 1
                    ' The string field is converted to Double implicitly on assignment.
                    beginPos2D_Fuv(i, j) = splitData(j + 1)
                Next
            Next

        End Using

    End Sub

    ''' <summary>
    ''' Reads tables for generateRotatable. The first line gives counts row and col. Next come two
    ''' lines of col + 1 values: z positions, then their cumulative. Then there are row + 1 lines,
    ''' each an angle followed by col conditional cumulative values.
    ''' </summary>
    Sub inlezenRacetrackRot(ByVal bestand As String)
        'inlezenbestand, percentagelijnstukjes, percentagedoorlopen data
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(bestand)
            'textstream, elk getal steeds gescheiden door dezelfde delimiter (" ", "space")
            MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited

            Dim delimeters As Char() = " "

            'Resize table after reading first line of file
            Dim firstLine As String() = MyReader.ReadLine().Split(delimeters, StringSplitOptions.RemoveEmptyEntries)
            Dim row As Integer = CInt(firstLine(0))
            Dim col As Integer = CInt(firstLine(1))

            ReDim beginPosDis_z(col, 1)
            ReDim beginposDis_theita_z(row, col - 1)
            ReDim beginPosKolom_theita(row)

            Dim splitData As String()

            'read z
            For i = 0 To 1
                splitData = MyReader.ReadLine().Split(delimeters, StringSplitOptions.RemoveEmptyEntries)
                For z = 0 To col
                    beginPosDis_z(z, i) = CDbl(splitData(z))
                Next

            Next
            For z = 0 To col
                ' Only the z positions are shifted by raceTrack_t0; the cumulative column is left
                ' as read.
                beginPosDis_z(z, 0) += raceTrack_t0
            Next

            For i = 0 To row
                splitData = MyReader.ReadLine().Split(delimeters, StringSplitOptions.RemoveEmptyEntries)
                beginPosKolom_theita(i) = CDbl(splitData(0))
                For j = 0 To col - 1
                    beginposDis_theita_z(i, j) = splitData(j + 1)
                Next
            Next

        End Using
    End Sub

    ''' <summary>
    ''' Loads a tab-separated grid of non-negative weights, records its centre cell, trims border
    ''' rows and columns that are zero, and scales the remainder so its maximum is 1 for rejection
    ''' sampling.
    ''' </summary>
    Sub importRectangularRacetrack(ByVal file As String)
        Using reader As New IO.StreamReader(file)
            'Stream file into one big string.
            Dim fileString As String = reader.ReadToEnd
            ' Splitting on both CR and LF with empty entries removed drops blank lines, so the row
            ' count is the number of non-empty lines.
            Dim row = fileString.Split(vbNewLine.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
            Dim NumRows As Integer = row.Length
            ' The column count comes from the first row; later rows must have at least that many
            ' tab-separated numbers.
            Dim NumCols As Integer = row(0).Split(ControlChars.Tab).Length
            ReDim racetrack(NumRows - 1, NumCols - 1)
            For i As Integer = 0 To UBound(racetrack, 1)
                Dim vData() As Double = Array.ConvertAll(row(i).Split(ControlChars.Tab), New Converter(Of String, Double)(AddressOf Double.Parse))
                For j As Integer = 0 To UBound(racetrack, 2)
                    racetrack(i, j) = Math.Abs(vData(j))
                Next
            Next
        End Using

        'determine centerPoint of racetrack
        centerRow = Math.Floor(UBound(racetrack, 1) / 2)
        ' The centre is fixed on the untrimmed grid; for a 5 by 7 grid (UBound 4 and 6) it is row
        ' 2, column 3.
        centerCol = Math.Floor(UBound(racetrack, 2) / 2)
        'cut away zero rows and columns at the borders
        Dim lowerBorderMatlabIndexingRow As Integer = 0
        Dim higherBorderMatlabIndexingRow As Integer = UBound(racetrack, 1)
        Dim lowerBorderMatlabIndexingCol As Integer = 0
        Dim higherBorderMatlabIndexingCol As Integer = UBound(racetrack, 2)

        Dim index As Integer = UBound(racetrack, 2)
        ' Moves the top border down while the scanned row runs to the last column without meeting
        ' a nonzero value; the inner loop stops at the first nonzero cell.
        Do While index = UBound(racetrack, 2)
            index = 0
            Do While racetrack(lowerBorderMatlabIndexingRow, index) = 0 And index < UBound(racetrack, 2)
                index += 1
            Loop
            If index = UBound(racetrack, 2) Then
                lowerBorderMatlabIndexingRow += 1
            End If
        Loop

        index = UBound(racetrack, 1)
        ' Moves the left border right in the same way, scanning each column from the current top
        ' border downward.
        Do While index = UBound(racetrack, 1)
            index = lowerBorderMatlabIndexingRow
            Do While racetrack(index, lowerBorderMatlabIndexingCol) = 0 And index < UBound(racetrack, 1)
                index += 1
            Loop
            If index = UBound(racetrack, 1) Then
                lowerBorderMatlabIndexingCol += 1
            End If
        Loop

        index = UBound(racetrack, 2)
        ' Moves the bottom border up, scanning each row from the already found left border.
        Do While index = UBound(racetrack, 2)
            index = lowerBorderMatlabIndexingCol
            Do While racetrack(higherBorderMatlabIndexingRow, index) = 0 And index < UBound(racetrack, 2)
                index += 1
            Loop
            If index = UBound(racetrack, 2) Then
                higherBorderMatlabIndexingRow -= 1
            End If
        Loop

        index = UBound(racetrack, 1)
        ' Moves the right border left, scanning each column from the top border downward.
        Do While index = UBound(racetrack, 1)
            index = lowerBorderMatlabIndexingRow
            Do While racetrack(index, higherBorderMatlabIndexingCol) = 0 And index < UBound(racetrack, 1)
                index += 1
            Loop
            If index = UBound(racetrack, 1) Then
                higherBorderMatlabIndexingCol -= 1
            End If
        Loop

        ' The trimmed grid spans the borders inclusively. For example, borders at rows 1 to 4 and
        ' columns 1 to 6 give a 4 by 6 racetrackCut.
        ReDim racetrackCut(higherBorderMatlabIndexingRow - lowerBorderMatlabIndexingRow, higherBorderMatlabIndexingCol - lowerBorderMatlabIndexingCol)
        For y As Integer = 0 To UBound(racetrackCut, 1)
            For x As Integer = 0 To UBound(racetrackCut, 2)
                racetrackCut(y, x) = racetrack(lowerBorderMatlabIndexingRow + y, lowerBorderMatlabIndexingCol + x)
            Next
        Next

        ' The centre is re-expressed in trimmed indices; with one row and one column trimmed, the
        ' centre (2, 3) becomes (1, 2).
        centerRow -= lowerBorderMatlabIndexingRow
        centerCol -= lowerBorderMatlabIndexingCol

        Dim maxRacetrack As Double = max(racetrackCut)

        'normeren drempel racetrack
        For y As Integer = 0 To UBound(racetrackCut, 1)
            For x As Integer = 0 To UBound(racetrackCut, 2)
                ' After scaling, the largest cell is 1 and serves directly as the acceptance
                ' probability in the grid samplers.
                racetrackCut(y, x) = racetrackCut(y, x) / maxRacetrack
            Next
        Next
    End Sub

    ''' <summary>
    ''' Reads an axially symmetric profile of tab-separated (radius, value) rows, scales the values
    ''' by their maximum, and stores the radius range and radius column for
    ''' generateFromAxialSymmetrical.
    ''' </summary>
    Sub importAxialSymmetricalRacetrack(ByVal file As String)
        Using reader As New IO.StreamReader(file)
            'Stream file into one big string.
            Dim fileString As String = reader.ReadToEnd
            Dim row = fileString.Split(vbNewLine.ToCharArray, StringSplitOptions.RemoveEmptyEntries)

            Dim NumRows As Integer = row.Length()
            ReDim racetrack(NumRows - 1, 1)

            Dim thresholder As Double = 0.0

            For i As Integer = 0 To UBound(racetrack, 1)
                Dim vData() As Double = Array.ConvertAll(row(i).Split(ControlChars.Tab), New Converter(Of String, Double)(AddressOf Double.Parse))
                racetrack(i, 0) = vData(0)
                racetrack(i, 1) = vData(1)

                ' The maximum starts at 0, so the scaled values peak at 1 whenever any value is
                ' positive.
                If racetrack(i, 1) > thresholder Then thresholder = racetrack(i, 1)
            Next
            For i As Integer = 0 To UBound(racetrack, 1)
                racetrack(i, 1) /= thresholder
            Next

        End Using

        ' rmin and rmax are the first and last radii as they appear in the file, so the rows are
        ' expected in ascending radius.
        rmin = racetrack(0, 0)
        rmax = racetrack(UBound(racetrack, 1), 0)
        xval = getColumn(racetrack, 0)
    End Sub


    ''' <summary>
    ''' Reads space-separated (x, y) pairs into beginPos2D and reports the last index through M.
    ''' </summary>
    Sub inlezenRacetrack2D_punten(ByVal bestand As String, ByRef M As Integer)
        Dim p As Integer = 0
        Dim increment As Integer = 100000
        Dim lcap As Integer = increment
        ReDim beginPos2D(lcap)
        'inlezenbestand, percentagelijnstukjes, percentagedoorlopen data
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(bestand)
            'textstream, elk getal steeds gescheiden door dezelfde delimiter (" ", "space")
            MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            MyReader.Delimiters = New String() {" "}
            While Not MyReader.EndOfData
                Try
                    Dim splitData As String() = MyReader.ReadFields()
                    If p > lcap Then
                        lcap += increment
                        ReDim Preserve beginPos2D(lcap)
                    End If
                    beginPos2D(p) = {CDbl(splitData(0)), CDbl(splitData(1))}
                    p += 1
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    ' Only malformed-line exceptions are caught here; a number that fails to
                    ' convert propagates to the caller.
                    runlog.AppendLine("Error during reading of racetrack: line " & ex.Message & "is not valid and will be skipped.")
                End Try
            End While
        End Using
        M = p - 1
        ReDim Preserve beginPos2D(M)
    End Sub

    Sub inlezenBeginEnergieEnRichtingSputter(ByVal bestand As String, ByRef Tabel()() As Double, ByRef M As Integer)

        'Format of table to read : SRIM sputter output (fixed width)
        '   # of element        recoil energy [eV]      Long. [A    10^-4 m]        lat [A  10^-4 m]        d [A    10^-4 m]        (angle) theta         cos(theta)      sputtering

        Dim p As Integer = 0
        Dim increment As Integer = 100000
        Dim lcap As Integer = increment
        Dim tmpGSin()() As Double
        ReDim tmpGSin(lcap)
        'inlezenbestand, percentagelijnstukjes, percentagedoorlopen data
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(bestand)
            'textstream met vaste kolombreedtes
            MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.FixedWidth
            ' Fixed column widths split each SRIM line into a one-character tag, counters, the
            ' atomic number (field 2) and numeric fields. Fields 3 to 9 become the seven stored
            ' values.
            MyReader.SetFieldWidths(1, 5, 3, 13, 14, 11, 11, 11, 10, -1)
            Dim tGSin(6) As Double
            Dim delimeters As Char() = " "
            Dim fields As String()
            'get threshold energy
            Dim l As String
            ' When U_s is not supplied, the reader searches the header for the surface-binding
            ' line of the transported element; the element symbol is right-aligned to width 3 in
            ' that prefix.
            If Not (eigenU_s) Then
                Dim cntr0 As Integer = 0
                cntr0 = 0
                Do
                    l = MyReader.ReadLine()
                    If l.StartsWith(String.Format("  SurfaceBind. Energy of{0,3}", TransElData.symbol)) Then
                        Dim fields0() As String = l.Split(delimeters, 30, StringSplitOptions.RemoveEmptyEntries)
                        ' The sixth whitespace-separated token of that line is taken as the
                        ' binding energy.
                        U_s = CDbl(fields0(5))
                        Exit Do
                    End If
                    cntr0 += 1
                Loop While cntr0 <= 1000
                If cntr0 >= 1000 Then
                    ' If the header line is not found, an empty table with M = -1 is returned, and
                    ' initialisatieBegin treats that as fatal.
                    M = -1
                    ReDim Tabel(M)
                    Return
                End If
            End If

            ' Lines are skipped up to the first line starting with "S". That line was consumed by
            ' ReadLine, so it is parsed here by splitting on spaces rather than through
            ' ReadFields.
            Do
                l = MyReader.ReadLine()
            Loop While Not l.StartsWith("S")
            fields = l.Split(delimeters, 40, StringSplitOptions.RemoveEmptyEntries)
            ' Only rows whose atomic number matches the transported element are kept.
            If CInt(fields(2)) = TransElData.number Then
                For j As Integer = 0 To 6
                    tGSin(j) = CDbl(fields(j + 3))
                Next
                tmpGSin(p) = tGSin
                p += 1
            End If
            'data for each interation (a line) : 
            While Not MyReader.EndOfData
                Try
                    fields = MyReader.ReadFields()
                    If CInt(fields(2)) = TransElData.number Then
                        tGSin = New Double(6) {}
                        For i As Integer = 0 To 6
                            tGSin(i) = CDbl(fields(i + 3))
                        Next
                        If p > lcap Then
                            lcap += increment
                            ReDim Preserve tmpGSin(lcap)
                        End If
                        tmpGSin(p) = tGSin
                        p += 1
                    End If
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    runlog.AppendLine("Error during reading of SRIM file: line " & ex.Message & "is not valid and will be skipped.")
                End Try
            End While
        End Using
        M = p - 1
        ReDim Preserve tmpGSin(M)
        'Data : Energy,  cos(theta)

        '----------------------------------------------
        '------transformatie door oppervlaktebinding : ----------
        ReDim Tabel(M)
        p = 0
        For i = 0 To M
            Dim E_ion As Double = tmpGSin(i)(0)
            Dim cos As Double = tmpGSin(i)(4)
            ' Entry 0 is used as the energy and entry 4 as the direction cosine. Leaving the
            ' surface costs U_s of total energy and of the normal component.
            Dim E_el As Double = E_ion - U_s
            Dim tmpE As Double = E_ion * cos ^ 2 - U_s
            If tmpE > 0 Then
                ' The new cosine is the remaining normal energy over the remaining total. For E =
                ' 20, cosine 0.8 and U_s = 4: 12.8 - 4 = 8.8 and 20 - 4 = 16, so the cosine
                ' becomes sqrt(0.55), about 0.742.
                Dim cosE As Double = Math.Sqrt(tmpE / E_el)
                Tabel(p) = {E_el, cosE}
                p += 1
            End If
        Next
        ' Rows whose normal energy does not exceed U_s are dropped, so M can become -1 even when
        ' the file had matches.
        M = p - 1
        ReDim Preserve Tabel(M)
    End Sub

    ''' <summary>
    ''' Reads SRIM backscatter output for the transported element into {energy, |cosine|} rows, with
    ''' no surface-binding correction.
    ''' </summary>
    Sub inlezenBeginEnergieEnRichtingBackscatter(ByVal bestand As String, ByRef Tabel()() As Double, ByRef M As Integer)

        'Format of table to read (kolom E in eV) : SRIM backscatter output (fixed width)

        '   # of element        recoil energy[eV]           cos(theta)          Long. [A    10^-4 m]        lat [A  10^-4 m]        d [A    10^-4 m]        (angle) theta         sputtering

        Dim p As Integer = 0
        Dim increment As Integer = 100000
        Dim lcap As Integer = increment
        Dim tmpGSin()() As Double
        ReDim tmpGSin(lcap)
        'inlezenbestand, percentagelijnstukjes, percentagedoorlopen data
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(bestand)
            'textstream met vaste kolombreedtes
            MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.FixedWidth
            ' This layout has an extra four-character field after the energy. Stored entry 0 is
            ' field 3, and entries 1 to 6 are fields 5 to 10.
            MyReader.SetFieldWidths(1, 5, 3, 13, 4, 11, 11, 11, 11, 10, -1)
            Dim tGSin(6) As Double
            Dim delimeters As Char() = " "
            Dim fields As String()

            'get first data
            Dim l As String
            ' Data begins at the first line starting with "B"; that line is split on spaces
            ' because ReadLine has already consumed it.
            Do
                l = MyReader.ReadLine()
            Loop While Not l.StartsWith("B")
            fields = l.Split(delimeters, 40, StringSplitOptions.RemoveEmptyEntries)
            If CInt(fields(2)) = TransElData.number Then
                tGSin(0) = CDbl(fields(3))
                For j As Integer = 1 To 6
                    tGSin(j) = CDbl(fields(j + 4))
                Next
                tmpGSin(p) = tGSin
                p += 1
            End If
            'data for each interation (a line) : 
            While Not MyReader.EndOfData
                Try
                    fields = MyReader.ReadFields()
                    If CInt(fields(2)) = TransElData.number Then
                        tGSin = New Double(6) {}
                        tGSin(0) = CDbl(fields(3))
                        For i As Integer = 1 To 6
                            tGSin(i) = CDbl(fields(i + 4))
                        Next
                        If p > lcap Then
                            lcap += increment
                            ReDim Preserve tmpGSin(lcap)
                        End If
                        tmpGSin(p) = tGSin
                        p += 1
                    End If
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    runlog.AppendLine("Error during reading of SRIM file: line " & ex.Message & "is not valid and will be skipped.")
                End Try
            End While
        End Using
        M = p - 1
        ReDim Preserve tmpGSin(M)

        ReDim Tabel(M)
        For i = 0 To M
            Dim tmp() As Double = tmpGSin(i)
            Dim E As Double = tmp(0)
            ' The cosine (stored entry 4) is taken as an absolute value, so every stored direction
            ' points away from the surface.
            Dim cosE As Double = Math.Abs(tmp(4))
            Tabel(i) = {E, cosE}
        Next
    End Sub


    ''' <summary>
    ''' Returns the largest element of a 2D array, starting from element (0, 0) and scanning every
    ''' element.
    ''' </summary>
    Private Function max(ByVal mat As Double(,)) As Double
        Dim thresh As Double = mat(0, 0)

        For Each value As Double In mat
            If value > thresh Then thresh = value
        Next
        Return thresh
    End Function
    ''' <summary>
    ''' Reads whitespace-separated rows of numbers, grows the outer array in steps of 10001, trims
    ''' it to the rows read, then rescales every value with draws from a fixed-seed generator before
    ''' returning it.
    ''' </summary>
    Private Function Transformatie(ByVal bestand As String) As Double()()
        '''transform input into simtra input array
        Dim transformedData()() As Double = New Double(10000)() {}
        Dim j = 0
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(bestand)
            MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            Dim delimiters As Char() = Nothing
            Do While Not MyReader.EndOfData
                Dim fields As String() = MyReader.ReadLine.Split(delimiters, StringSplitOptions.RemoveEmptyEntries)

                ReDim transformedData(j)(UBound(fields))
                For k As Integer = 0 To UBound(fields)
                    transformedData(j)(k) = (CDbl(fields(k)))
                Next
                j += 1

                If j > UBound(transformedData) Then ReDim Preserve transformedData(UBound(transformedData) + 10001)
            Loop
        End Using
        ReDim Preserve transformedData(j - 1)

        ' A fresh generator with a fixed seed makes the value sequence the same on every call, so
        ' the same file always yields the same result.
        Dim rnd As New Meisui.Random.MersenneTwister(6774005)
        For i As Integer = 0 To UBound(transformedData)
            For k As Integer = 0 To UBound(transformedData(i))
                Dim vx As Double = rnd.genrand_real3
                Dim vy As Double = rnd.genrand_real3
                ' Each value is divided by one draw and reduced by a second draw, taken in
                ' row-major order.
                transformedData(i)(k) = transformedData(i)(k) / (vx) - vy
            Next
        Next

        Return transformedData
    End Function

    ''' <summary>
    ''' Linear scan for the index pair {i, i + 1} with searchArray(i) &lt;= value &lt; searchArray(i
    ''' + 1). With no such interval (value outside the range, or an unsorted array), it returns {0,
    ''' 0}.
    ''' </summary>
    Public Function getIntervalIndices(searchArray As Double(), value As Double) As Integer()
        Dim myReturn(1) As Integer

        For i As Integer = 0 To UBound(searchArray) - 1
            If ((searchArray(i) - value) <= 0) And ((searchArray(i + 1) - value) > 0) Then
                myReturn(0) = i
                myReturn(1) = i + 1
                Exit For
            End If
        Next
        Return myReturn
    End Function
    Public Function getColumn(myArray As Double(,), colIndex As Integer) As Double()
        ' UBound without a dimension refers to the first dimension, so the result has one entry
        ' per row.
        Dim myReturn(UBound(myArray)) As Double
        For i As Integer = 0 To UBound(myReturn)
            myReturn(i) = myArray(i, colIndex)
        Next
        Return myReturn
    End Function

End Module
End Namespace
