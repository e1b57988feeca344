' Collects, normalises and writes the simulation's measurement data: per-cell deposition
' statistics on chamber walls, magnetron planes, extra objects and detectors, per-particle impact
' and transition rows, trajectories, volume density and drift data, and histograms of the initial
' angle and energy. The module fields are shared global state. initialisatieDataVerzameling sizes
' every array from the configuration. Then, per particle, beginData resets counters and bins the
' start values, BotsingData logs each collision, overgangData records zone transitions,
' updateBaanInfo adds path segments to the density grid and opslaanBaan stores a finished
' trajectory. wegschrijvenData turns accumulated sums into per-particle averages and writes
' tab-separated text files under the output path; its first call after initialisation overwrites
' the chamber and magnetron particle data, deposition.txt and trajectories.txt, and later calls
' append to them.
Imports System.IO
Imports System.Text

Namespace simtracalc
Public Module ModuleData
    ' In dit bestand worden verschillende constanten gedefinieerd die gebruikt worden bij het meten van depositie op vlakken, in deeltjesdetectoren, ...
    ' Globale variabelen uit moduleConfiguratie kunnen bekeken worden in moduleData, een variabele uit moduleData of moduleConfiguratie kan niet bekeken worden in moduleTrans
    ' moduleData bevat de variabelen opgenomen in data.dat aangezien hierin de parameters worden gedefinieerd over welke en hoeveel informatie zal worden opgeslaan, wanneer een deeltje botst zal deze informatie geupdate worden in moduleTrans

    Friend Ncham_x As Integer                                               'Aantal cellen gebruikt tijdens het "histogrameren" van deelkens op de kamerwanden. In x-richting
    Friend Ncham_y As Integer                                               '             "                                                                            y-richting
    Friend Ncham_z As Integer                                               '             "                                                                            z-richting
    Friend Ncham_theta As Integer                                           '             "                                                                           theta-richting
    Friend Ncham_rho As Integer                                             '             "                                                                            rho-richting
    ''' <summary>
    ''' Indexed by wall in the same order as Hcham and chamberWallNames; wegschrijvenData looks up
    ''' saveDepCham(vlak) for every wall index up to UBound(Hcham), so the array needs at least that
    ''' many entries.
    ''' </summary>
    Friend saveDepCham() As Boolean                                         'True/False array om te zeggen of voor de specifieke wand deponeerde deeltjes al dan niet moeten worden bewaard
    ''' <summary>
    ''' When set and the chamber is a cuboid or cylinder, initialisatieDataVerzameling allocates the
    ''' volume grids, and wegschrijvenData normalises them and writes them to the densityData
    ''' folder.
    ''' </summary>
    Friend dichtheidsData As Boolean                                        'True/False om te zeggen of er dichtheidsdata bewaard moet worden
    Friend delta_xcel As Double                                             'x-as lengte van een cel
    Friend delta_ycel As Double                                             'y-as lengte van een cel 
    Friend delta_zcel As Double                                             'z-as lengte van een cel 
    Friend outputBanen As Boolean                                           'Variabele aangeroepen om te weten of banen moeten worden bijgehouden of niet
    ''' <summary>
    ''' When set, initialisatieDataVerzameling reserves Nsim rows in depositie and deeltjesIII (and
    ''' in deeltjesII in zone II mode), overgangData fills the transition rows, and wegschrijvenData
    ''' writes deposition.txt.
    ''' </summary>
    Friend depAlles As Boolean
    Friend Ncel_x As Integer                                                'Aantal cellen waarin in x-richting het volume van de kamer is opgedeeld
    Friend Ncel_y As Integer                                                '            "                                                              y-richting
    Friend Ncel_z As Integer                                                '            "                                                              z-richting
    Friend saveDepDet As Boolean                                            'True/False om te zeggen of depositie van de detector moet worden opgeslaan
    ''' <summary>
    ''' When set together with detectors, initialisatieDataVerzameling reserves a deeltjesGroepData
    ''' block and an index_dGD counter for each detector in the selected group.
    ''' </summary>
    Friend detectorSaveInd As Boolean
    Friend Nx_det As Integer = 10
    Friend Ny_det As Integer = 10

    Friend deeltjeNr As Integer                                             'Nummer van een deeltje binnen de simulatie (x,x+1,...)
    ''' <summary>
    ''' beginData bins this value with Floor(ksi * Ni_ksi); with Ni_ksi = 100 a value of 0.537 lands
    ''' in bin 53, and values outside 0 to just under 1 are not counted.
    ''' </summary>
    Friend ksi As Double                                                    'Variabele die bijhoudt waar het deeltjes de te tellen histogram instopt
    Friend aantalBotsingen As Integer                                       'Teller die bijhoudt hoeveel botsingen een deeltjes ondergaat
    ''' <summary>
    ''' Together with the two fields below, reset to zero by beginData for every new particle and
    ''' copied into each transition row built by overgangData.
    ''' </summary>
    Friend afgelegdeWeg As Double                                           'Variabele van zodra een deeltjes als "getransporteerd" wordt beschouwd
    Friend totaleVerstrooiingshoek As Double                                'Same
    Friend reisTijd As Double                                               'Same
    Friend tabelBeginData()() As Double

    'Uit moduleTrans
    Friend Hi_ksi() As Integer
    ''' <summary>
    ''' Hi_ksi counts initial ksi values in Ni_ksi equal bins on 0 to 1;
    ''' initialisatieDataVerzameling fixes Ni_ksi at 100.
    ''' </summary>
    Friend Ni_ksi As Integer
    ''' <summary>
    ''' Hi_E counts initial energies in Ni_E bins of equal width in log10(E) between log10Ei_min and
    ''' log10Ei_max; with 50 bins over -2 to 3 each bin spans a tenth of a decade.
    ''' </summary>
    Friend Hi_E() As Integer
    Friend Ni_E As Integer
    Friend log10Ei_min As Double
    Friend log10Ei_max As Double
    ''' <summary>
    ''' Start state of the current particle, {pos_x, pos_y, pos_z, E_lab, n_x, n_y, n_z}, captured
    ''' by beginData.
    ''' </summary>
    Friend vertrekDatadeeltje() As Double

    ''' <summary>
    ''' Rows of 12 values {deeltjeNr, position, E_lab, direction, collisions, path, scattering
    ''' angle, travel time} added by overgangData; indexII is the next free row.
    ''' </summary>
    Friend deeltjesII()() As Double
    Friend M_DeeltjesII As Integer 'De eindwaarde voor het interval van de deeltjesII-index
    Friend indexII As Integer
    ''' <summary>
    ''' Same row layout as deeltjesII, for transitions recorded into deeltjesIII; indexIII is its
    ''' next free row.
    ''' </summary>
    Friend deeltjesIII()() As Double
    Friend M_DeeltjesIII As Integer
    'De eindwaarde voor het interval van de deeltjesIII-index
    Friend indexIII As Integer
    ''' <summary>
    ''' Jagged rows written to deposition.txt by wegschrijvenData, which first trims the array to
    ''' indexDep rows with ReDim Preserve and afterwards resets indexDep to 0.
    ''' </summary>
    Public depositie()() As Double
    'Arrays met impactinformatie. Een lijst met deeltjesnummers, hoeveel deeltjes er in totaal op een object terecht gekomen zijn,... zaken die in algemeen weg wil opgeslaan worden.
    Friend indexDep As Integer
    Friend M_Dep As Integer
    ''' <summary>
    ''' Reset to 0 by initialisatieDataVerzameling whenever sourceType is 1, 2 or 3.
    ''' </summary>
    Friend aantalTarget As Integer
    'Een lijst met deeltjes, hun coordinaten, hoeveel botsingen,... handig voor teller en als je meer in detail wil weten waar deeltjes naartoe gaan 
    Friend baan()() As Double 'Array met inhoud = {nummer deeltje,x,y,z,E}
    ''' <summary>
    ''' Upper bound of baan; beginData starts it at 10000 and updateBaan raises it by 1000 when a
    ''' collision index passes it.
    ''' </summary>
    Friend grensbaan As Integer 'Indicatie hoever de array is ingevuld (hoeveel botsingen een deeltje heeft ondergaan)
    ''' <summary>
    ''' One finished trajectory per particle, built by opslaanBaan at slot index_banen; allocated
    ''' with Nsim + 1 slots and trimmed to index_banen entries before writing.
    ''' </summary>
    Friend banen()()() As Double
    Friend index_banen As Integer
    Friend M_banen As Integer
    'Lijst met deeltjes om bij te houden welke er allemaal aankwamen op een bepaalde detector
    Friend deeltjesDetector(,) As Integer 'Eerste index houdt bij hoeveel verschillende detectoren er zich in de kamer bevinden, de tweede hoeveel verschillende object types (bv: 2 transportvliegtuigen, 3 schepen, ..)
    Friend detectorData(,) As Double
    ''' <summary>
    ''' One block per detector in the selected group, each sized from Nsim in
    ''' initialisatieDataVerzameling; index_dGD holds one counter per detector.
    ''' </summary>
    Friend deeltjesGroepData()()()() As Double
    Friend index_dGD() As Integer
    Friend M_dGD() As Integer
    Friend deeltjesDetectorData()()() As Double
    Friend M_dDD As Integer
    Friend index1 As Integer
    Friend index2 As Integer

    'Een array die per deeltje dat op een object terecht komt ook de coordinaten en de energie bijhoudt.
    Friend Hcham()(,,) As Double
    ''' <summary>
    ''' Each grid here, as in Hcham, is indexed (cell along the first plane axis, cell along the
    ''' second axis, statistic); statistic 0 is the particle count and 1 to 6 are sums that
    ''' wegschrijvenData divides by that count, in the order of its statisticsFilenames. Hmag has
    ''' one entry per magnetron plane, left unallocated for planes without opslaanDepositie.
    ''' </summary>
    Friend Hmag()(,,) As Double
    ''' <summary>
    ''' Per detector of the selected group, then per detector plane, with the same seven-statistic
    ''' grid for planes that save deposition.
    ''' </summary>
    Friend Hdet()()(,,) As Double
    ''' <summary>
    ''' Per extra object, then per plane, with the same grid layout for planes that save deposition.
    ''' </summary>
    Friend Hextra()()(,,) As Double
    ''' <summary>
    ''' Allocated only for the planar monitor, as Ncham_rho radial bins by the same seven statistics
    ''' as the monitor grid.
    ''' </summary>
    Friend Hrho(,) As Double 'Variabele die in M deeltjes de tel van de deponeerden deeltjes opslaat
    'Variabelen die bij het begin van de simulatie worden gebruikt en per deeltje moeten worden bijgehouden.Deze variabele vertellen welke weg,... werden afgelegd
    Friend deeltjesSubstraat()() As Double
    Friend index_substraat As Integer
    Friend M_substraat As Integer
    'Voor dichtheidsmetingen
    Friend dichtheidSputter(,,) As Double
    ''' <summary>
    ''' Sums of velocity component times time in each cell; wegschrijvenData divides them by the
    ''' cell's total time, giving a time-weighted mean velocity, or 0 for cells never crossed.
    ''' </summary>
    Friend vsdrift_x(,,) As Double
    Friend vsdrift_y(,,) As Double
    Friend vsdrift_z(,,) As Double
    ''' <summary>
    ''' Time-weighted sums of the per-axis m times velocity squared term from updateBaanInfo,
    ''' averaged per cell the same way as the drift velocities.
    ''' </summary>
    Friend Eave_x(,,) As Double
    Friend Eave_y(,,) As Double
    Friend Eave_z(,,) As Double
    Friend errorDeeltjes()() As Integer
    Friend indexError As Integer
    Friend M_errorDeeltjes As Integer
    Friend errorBoodschappen() As String

    ''' <summary>
    ''' One list of Double rows per chamber face, created in initialisatieDataVerzameling;
    ''' wegschrijvenData writes a wall's list to ParticleData.txt and clears it, so each call writes
    ''' only rows gathered since the previous one.
    ''' </summary>
    Friend chamberWallIndividualData As List(Of List(Of Double())) = New List(Of List(Of Double()))()     ' Store information about each individual particle impact on each wall
    ''' <summary>
    ''' Folder names for the walls, in the same index order as Hcham.
    ''' </summary>
    Private chamberWallNames() As String
    ''' <summary>
    ''' Column header for every ParticleData.txt file: 22 tab-separated columns.
    ''' </summary>
    Private particleDataHeader As String = "particle no." & vbTab & "startpos_x (m)" & vbTab & "startpos_y (m)" & vbTab & "startpos_z (m)" & vbTab & "pos_x (m)" & vbTab & "pos_y (m)" & vbTab & "pos_z (m)" &
                vbTab & "local_1 (m)" & vbTab & "local_2" & vbTab & "local_3" & vbTab & "nvec_x" & vbTab & "nvec_y" & vbTab & "nvec_z" & vbTab & "nvec_a" & vbTab & "nvec_b" & vbTab & "nvec_c" & vbTab & "E (eV)" & vbTab & "Ksi" & vbTab & "# coll" & vbTab & "path(m)" & vbTab &
                "total scat angle (rad)" & vbTab & "flight time(s)"
    ''' <summary>
    ''' When set, wegschrijvenData writes the per-impact rows in chamberWallIndividualData for each
    ''' saved wall.
    ''' </summary>
    Friend saveChamberIndiData As Boolean
    ''' <summary>
    ''' Twelve columns, matching the rows that overgangData builds for deeltjesII and deeltjesIII.
    ''' </summary>
    Friend transitionDataHeader As String = "no." & vbTab & "pos_x" & vbTab & "pos_y" & vbTab & "pos_z" & vbTab & "E (eV)" & vbTab & "n_x" & vbTab & "n_y" & vbTab & "n_z" & vbTab & "N coll" & vbTab & "traveldist (m)" & vbTab &
             "scat angle (rad)" & vbTab & "travel time"

    ''' <summary>
    ''' Sizes every accumulator from the configuration and has to run before any per-particle
    ''' routine or wegschrijvenData, since those index the arrays it allocates. Grid arrays get a
    ''' last dimension of 7 for the statistics, while object and detector planes without
    ''' opslaanDepositie keep an unallocated inner array. It also fixes the histogram ranges and
    ''' sets firstSave, so the next write starts fresh files.
    ''' </summary>
    Public Sub initialisatieDataVerzameling()
        ' De arrays die gebruikt worden tijdens de simulatie worden hier geallocateerd.
        ' De array H* houdt de deponeerde deeltjes bij. Architectuur: eerste index is het aantal maal dat een deeltje een vlak raakt. De tweede index is het aantal hokjes waarin de vlak is opgedeeld.
        ' de deeltjes* arrays zijn een beschrijving van wat gemeten zal worden. Ze houden zijne theoretisch maximum voor de index op het interval van de for-lus die de for-lus moet bepalen.

        '===============================Deponeerde deeltjes aan de kamer==================================
        Select Case type_kamer
            ' Six walls in the order xmin, xmax, ymin, ymax, zmin, zmax; each wall's grid spans
            ' the two axes lying in that wall, so the x walls use y by z cells, the y walls x by
            ' z, the z walls x by y.
            Case kamerType.cuboid
                ReDim Hcham(5)

                ReDim Hcham(0)(Ncham_y - 1, Ncham_z - 1, 6)
                ReDim Hcham(1)(Ncham_y - 1, Ncham_z - 1, 6)
                ReDim Hcham(2)(Ncham_x - 1, Ncham_z - 1, 6)
                ReDim Hcham(3)(Ncham_x - 1, Ncham_z - 1, 6)
                ReDim Hcham(4)(Ncham_x - 1, Ncham_y - 1, 6)
                ReDim Hcham(5)(Ncham_x - 1, Ncham_y - 1, 6)

                chamberWallNames = {"xmin", "xmax", "ymin", "ymax", "zmin", "zmax"}
                For p = 0 To 5
                    chamberWallIndividualData.Add(New List(Of Double())())
                Next
            ' Two end caps gridded in x and y, and the mantle gridded by angle theta and height z.
            Case kamerType.cylinder
                ReDim Hcham(2)

                ReDim Hcham(0)(Ncham_x - 1, Ncham_y - 1, 6)
                ReDim Hcham(1)(Ncham_x - 1, Ncham_y - 1, 6)
                ReDim Hcham(2)(Ncham_theta - 1, Ncham_z - 1, 6)

                chamberWallNames = {"zmin", "zmax", "mantle"}
                For p = 0 To 2
                    chamberWallIndividualData.Add(New List(Of Double())())
                Next
            ' A single monitor plane on an x by y grid, plus the radial histogram Hrho with
            ' Ncham_rho bins.
            Case kamerType.planarmonitor
                ReDim Hcham(0)
                ReDim Hcham(0)(Ncham_x - 1, Ncham_y - 1, 6)
                ReDim Hrho(Ncham_rho - 1, 6)           ' Op dit albild worden alle interessante data verzameld. Het volgt de structuur van de overige Hcham vlakken. ncham =rho_max/delta_rho_monitor.
                chamberWallNames = {"monitor"}
                ' One list per face (1 to 8), since every face hit is recorded; only the monitor is written.
                For p = 0 To 7
                    chamberWallIndividualData.Add(New List(Of Double())())
                Next
        End Select
        '_________________________________Deponeerde deeltjes aan de magnetron (lees: BESPUTTERDE deeltjes)__________________________________________________________________________
        If sourceType = 1 Or sourceType = 2 Or sourceType = 3 Then '2de Optie : Besputterde deeltjes
            ' One entry per magnetron plane, so Hmag(k) lines up with vlakkenlijst(k); each saved
            ' plane's grid is N_1 by N_2 cells.
            ReDim Hmag(magnetron.vlakkenlijst.Length - 1)
            For k = 0 To UBound(magnetron.vlakkenlijst)
                If magnetron.vlakkenlijst(k).opslaanDepositie = True Then
                    ReDim Hmag(k)(magnetron.vlakkenlijst(k).N_1 - 1, magnetron.vlakkenlijst(k).N_2 - 1, 6)
                End If
            Next k
            aantalTarget = 0
        End If

        '______________________________________________________________________________________________________________________________
        ReDim Hextra(N_extraVoorwerpen - 1)
        ' For each extra object, one entry per plane, with an N_1 by N_2 grid only where
        ' opslaanDepositie is set.
        For i = 0 To N_extraVoorwerpen - 1
            ReDim Hextra(i)(extraVoorwerpen(i).vlakkenlijst.Length - 1)
            For k = 0 To UBound(extraVoorwerpen(i).vlakkenlijst)
                If extraVoorwerpen(i).vlakkenlijst(k).opslaanDepositie = True Then
                    ReDim Hextra(i)(k)(extraVoorwerpen(i).vlakkenlijst(k).N_1 - 1, extraVoorwerpen(i).vlakkenlijst(k).N_2 - 1, 6)
                End If
            Next
        Next
        If metSubstraat = True Then
            ReDim deeltjesSubstraat(Math.Min(Nsim - 1, 1000000))
            index_substraat = 0
        End If

        '===============================Histogram initial dist deeltjes==================================

        Ni_ksi = 100
        ' Initial-value histograms: 100 ksi bins, and 50 energy bins spanning 10^-2 to 10^3 in
        ' E_lab.
        ReDim Hi_ksi(Ni_ksi - 1)
        log10Ei_min = -2.0
        log10Ei_max = 3.0
        Ni_E = 50
        ReDim Hi_E(Ni_E - 1)

        '===============================Deeltjes informatie==================================
        If depAlles Then
            ' Nsim rows each, one per simulated particle, with the write indices reset to 0.
            ReDim depositie(Nsim - 1)
            indexDep = 0
            ' deeltjesII is only allocated in zone II mode, and overgangData only writes to it
            ' under the same isZoneII condition.
            If isZoneII Then
                ReDim deeltjesII(Nsim - 1)
                indexII = 0
            End If
            ReDim deeltjesIII(Nsim - 1)
            indexIII = 0
        End If
        If outputBanen = True Then
            ' Upper bound Nsim gives Nsim + 1 slots for finished trajectories.
            ReDim banen(Nsim)
            index_banen = 0
        End If
        '============================	Dichtheidsmetingen		============================
        If dichtheidsData AndAlso (type_kamer = kamerType.cuboid Or type_kamer = kamerType.cylinder) Then
            ' Cell sizes used by updateBaanInfo to locate a cell; for example x from 0 to 0.5 with
            ' Ncel_x = 50 gives delta_xcel = 0.01, and a point at x = 0.034 falls in cell 3.
            delta_xcel = (x_max - x_min) / Ncel_x
            delta_ycel = (y_max - y_min) / Ncel_y
            delta_zcel = (z_max - z_min) / Ncel_z
            ReDim dichtheidSputter(Ncel_x - 1, Ncel_y - 1, Ncel_z - 1)
            ReDim vsdrift_x(Ncel_x - 1, Ncel_y - 1, Ncel_z - 1)
            ReDim vsdrift_y(Ncel_x - 1, Ncel_y - 1, Ncel_z - 1)
            ReDim vsdrift_z(Ncel_x - 1, Ncel_y - 1, Ncel_z - 1)
            ReDim Eave_x(Ncel_x - 1, Ncel_y - 1, Ncel_z - 1)
            ReDim Eave_y(Ncel_x - 1, Ncel_y - 1, Ncel_z - 1)
            ReDim Eave_z(Ncel_x - 1, Ncel_y - 1, Ncel_z - 1)
        End If
        If metDetectoren = True Then
            ' groepen(NrGroep) lists the detectors of the selected group; its entries are used
            ' one-based, hence detectoren(ind - 1) below.
            aantalDetInGroep = groepen(NrGroep).Length
            If detectorSaveInd Then
                ReDim deeltjesGroepData(aantalDetInGroep - 1)
                ReDim index_dGD(aantalDetInGroep - 1)

                For i = 0 To aantalDetInGroep - 1
                    ' (Nsim - 1) / 100 is floating-point division, and the Double bound is
                    ' converted to Integer with rounding; for Nsim = 1000 it gives 9.99, rounded
                    ' to 10, so 11 slots.
                    ReDim deeltjesGroepData(i)((Nsim - 1) / 100)
                Next
            End If
            ReDim Hdet(aantalDetInGroep - 1)
            For i = 0 To aantalDetInGroep - 1
                Dim ind As Integer = groepen(NrGroep)(i)
                ReDim Hdet(i)(detectoren(ind - 1).vlakkenlijst.Length - 1)
                For j = 0 To UBound(detectoren(ind - 1).vlakkenlijst)
                    If (detectoren(ind - 1).vlakkenlijst(j).opslaanDepositie) Then
                        ReDim Hdet(i)(j)(detectoren(ind - 1).vlakkenlijst(j).N_1 - 1, detectoren(ind - 1).vlakkenlijst(j).N_2 - 1, 6)
                    End If
                Next
            Next
        End If
        ' Makes the next wegschrijvenData call overwrite rather than append.
        firstSave = True
    End Sub

    ''' <summary>
    ''' Cleared by the first wegschrijvenData call and set again by initialisatieDataVerzameling.
    ''' </summary>
    Dim firstSave As Boolean = True

    ''' <summary>
    ''' UTF-8 without a byte order mark, so each text file starts directly with its header.
    ''' </summary>
    Dim utf8nobom As UTF8Encoding = New UTF8Encoding(False)

    ''' <summary>
    ''' Writes everything accumulated so far. Grid files are rewritten whole from the current
    ''' totals, while chamber and magnetron per-particle lists, deposition.txt and trajectories.txt
    ''' are appended after the first call and their buffers emptied. The grid normalisation divides
    ''' in place, so the averages replace the stored sums in Hcham, Hmag and Hextra.
    ''' </summary>
    Public Sub wegschrijvenData()
        Const delim As String = vbTab
        ' Index i of both arrays names statistic slot i of every deposition grid: 0 count, 1
        ' energy, 2 ksi, 3 collisions, 4 path, 5 scattering angle, 6 flight time.
        Dim statisticsFilenames As String() = {"N", "E", "Ksi", "NColl", "Path", "ScatAngle", "Fligth"}
        Dim statisticsHeader As String() = {"Number of arriving particles", "average energy of arriving particles (eV)", "average cosine incident angle", "average number of collisions", "average path length(m)",
            "average total scattered angle (rad)", "average time of flight (s)"}

        Dim append As Boolean
        ' firstSave selects overwrite on the first call after initialisation and append on later
        ' calls.
        If firstSave Then
            append = False
            firstSave = False
        Else
            append = True
        End If

        Dim pathAcc As String

        '----------------------------------------------------Chamberwall------------------------------------------------------
        Dim folder As String = Path.Combine(SIMTRAcalculation.outputpad, "depositionChamber")
        If type_kamer = kamerType.cuboid Or type_kamer = kamerType.cylinder Or type_kamer = kamerType.planarmonitor Then
            ' Walks all walls of the chamber type; only walls flagged in saveDepCham get a folder
            ' and files.
            For vlak As Integer = 0 To UBound(Hcham)
                Dim wallFolder As String = Path.Combine(folder, chamberWallNames(vlak))
                If saveDepCham(vlak) Then
                    If Not My.Computer.FileSystem.DirectoryExists(wallFolder) Then
                        My.Computer.FileSystem.CreateDirectory(wallFolder)
                    End If

                    ' normalize the statistics on a per particle basis
                    For hoek1 As Integer = 0 To UBound(Hcham(vlak), 1)
                        For hoek2 As Integer = 0 To UBound(Hcham(vlak), 2)
                            ' Cells with zero count stay at zero, which avoids dividing by zero; a
                            ' cell with count 4 and energy sum 40 gets slot 1 = 10, the mean
                            ' energy per particle.
                            If Hcham(vlak)(hoek1, hoek2, 0) <> 0 Then
                                For t As Integer = 1 To 6
                                    Hcham(vlak)(hoek1, hoek2, t) = Hcham(vlak)(hoek1, hoek2, t) / Hcham(vlak)(hoek1, hoek2, 0)
                                Next t
                            End If
                        Next hoek2
                    Next hoek1

                    ' The list is copied into a jagged array for wegschrijvenArray, written in
                    ' append mode after the first call, then cleared so the same rows are not
                    ' written again.
                    If saveChamberIndiData Then
                        pathAcc = Path.Combine(wallFolder, String.Format("{0}.txt", "ParticleData"))
                        Dim outputData(chamberWallIndividualData(vlak).Count - 1)() As Double
                        Dim j As Integer = 0
                        For Each entry As Double() In chamberWallIndividualData(vlak)
                            outputData(j) = entry
                            j = j + 1
                        Next
                        wegschrijvenArray(outputData, pathAcc, delim, particleDataHeader, append)
                        chamberWallIndividualData(vlak).Clear()
                    End If

                    ' Seven files per wall, one per statistic slot, each opened for overwrite.
                    For i As Integer = 0 To 6
                        pathAcc = Path.Combine(wallFolder, String.Format("{0}.txt", statisticsFilenames(i)))
                        Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(pathAcc, False, utf8nobom)
                            Dim n1 As Integer = UBound(Hcham(vlak), 1) + 1
                            Dim n2 As Integer = UBound(Hcham(vlak), 2) + 1
                            ' Header line: grid sizes n1 and n2, deeltjeNr + 1, and the statistic
                            ' name.
                            writer.WriteLine(n1 & vbTab & n2 & vbTab & deeltjeNr + 1 & vbTab & statisticsHeader(i))
                            For hoek1 As Integer = 0 To n1 - 1
                                ' Every cell but the last of a row ends with a tab; the last is
                                ' written bare and the row ends with CRLF.
                                For hoek2 As Integer = 0 To n2 - 2
                                    writer.Write(Hcham(vlak)(hoek1, hoek2, i) & vbTab)
                                Next hoek2
                                writer.Write(Hcham(vlak)(hoek1, n2 - 1, i))
                                writer.Write(vbCrLf)
                            Next hoek1
                        End Using
                    Next
                End If
            Next
        End If

        '--------------------------------------------------Magnetron deposition------------------------------------------------
        folder = Path.Combine(SIMTRAcalculation.outputpad, "depositionMagnetron")
        ' Same procedure as for chamber walls, per magnetron plane, with the folder named after
        ' the plane.
        If sourceType = 1 Or sourceType = 2 Or sourceType = 3 Then

            For vlak As Integer = 0 To UBound(Hmag)
                Dim magnetronFolder As String = Path.Combine(folder, magnetron.vlakkenlijst(vlak).Name)
                If magnetron.vlakkenlijst(vlak).opslaanDepositie Then
                    If Not My.Computer.FileSystem.DirectoryExists(magnetronFolder) Then
                        My.Computer.FileSystem.CreateDirectory(magnetronFolder)
                    End If

                    ' normalize the statistics on a per particle basis
                    For hoek1 As Integer = 0 To UBound(Hmag(vlak), 1)
                        For hoek2 As Integer = 0 To UBound(Hmag(vlak), 2)
                            If Hmag(vlak)(hoek1, hoek2, 0) <> 0 Then
                                For t As Integer = 1 To 6
                                    Hmag(vlak)(hoek1, hoek2, t) = Hmag(vlak)(hoek1, hoek2, t) / Hmag(vlak)(hoek1, hoek2, 0)
                                Next t
                            End If
                        Next hoek2
                    Next hoek1

                    For i As Integer = 0 To 6
                        pathAcc = Path.Combine(magnetronFolder, String.Format("{0}.txt", statisticsFilenames(i)))
                        Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(pathAcc, False, utf8nobom)
                            Dim n1 As Integer = UBound(Hmag(vlak), 1) + 1
                            Dim n2 As Integer = UBound(Hmag(vlak), 2) + 1
                            writer.WriteLine(n1 & vbTab & n2 & vbTab & deeltjeNr + 1 & vbTab & statisticsHeader(i))
                            For hoek1 As Integer = 0 To n1 - 1
                                For hoek2 As Integer = 0 To n2 - 2
                                    writer.Write(Hmag(vlak)(hoek1, hoek2, i) & vbTab)
                                Next hoek2
                                writer.Write(Hmag(vlak)(hoek1, n2 - 1, i))
                                writer.Write(vbCrLf)
                            Next hoek1
                        End Using
                    Next

                    ' Writes the plane's launchHitCells through its own WriteToFile routine.
                    magnetron.vlakkenlijst(vlak).launchHitCells.WriteToFile(Path.Combine(magnetronFolder, String.Format("{0}", "LaunchAndHitCells.txt")))
                End If

                ' Independent of opslaanDepositie, so the folder may need creating here too; the
                ' particle list is appended and then cleared as for the chamber walls.
                If magnetron.vlakkenlijst(vlak).saveIndividualParticleData Then
                    If Not My.Computer.FileSystem.DirectoryExists(magnetronFolder) Then
                        My.Computer.FileSystem.CreateDirectory(magnetronFolder)
                    End If

                    pathAcc = Path.Combine(magnetronFolder, String.Format("{0}.txt", "ParticleData"))
                    Dim outputData(magnetron.vlakkenlijst(vlak).particleData.Count - 1)() As Double
                    Dim j As Integer = 0
                    For Each entry As Double() In magnetron.vlakkenlijst(vlak).particleData
                        outputData(j) = entry
                        j = j + 1
                    Next
                    wegschrijvenArray(outputData, pathAcc, delim, particleDataHeader, append)
                    magnetron.vlakkenlijst(vlak).particleData.Clear()
                End If
            Next
        End If

        If depAlles Then
            ' Trims depositie to the indexDep filled rows; with indexDep = 0 the bound becomes -1,
            ' giving an empty array and a file holding only its header, or nothing new when
            ' appending.
            M_Dep = indexDep - 1
            ReDim Preserve depositie(M_Dep)
            pathAcc = Path.Combine(SIMTRAcalculation.outputpad, "deposition.txt")
            wegschrijvenArray(depositie, pathAcc, delim, "particleNr" & vbTab & "object" & vbTab & "plane" & vbTab & "x(m)" & vbTab & _
             "y(m)" & vbTab & "z(m)" & vbTab & "E(eV)" & vbTab & "Ksi" & vbTab & "# coll" & vbTab & "path(m)" & vbTab & _
             "total scat angle (rad)" & vbTab & "flight time(s)", append)
            indexDep = 0
        End If

        '--------------------------------------------------Density data--------------------------------------------------------
        If dichtheidsData Then
            folder = Path.Combine(SIMTRAcalculation.outputpad, "densityData")
            If Not My.Computer.FileSystem.DirectoryExists(folder) Then
                My.Computer.FileSystem.CreateDirectory(folder)
            End If
            For i As Integer = 0 To Ncel_x - 1
                For j As Integer = 0 To Ncel_y - 1
                    For k As Integer = 0 To Ncel_z - 1
                        ' The six sums are divided by the cell's accumulated time to give
                        ' time-weighted means; a cell with 2e-6 s in total and a vsdrift_x sum of
                        ' 1e-3 gets a mean x velocity of 500.
                        If dichtheidSputter(i, j, k) <> 0 Then
                            vsdrift_x(i, j, k) = vsdrift_x(i, j, k) / dichtheidSputter(i, j, k)
                            vsdrift_y(i, j, k) = vsdrift_y(i, j, k) / dichtheidSputter(i, j, k)
                            vsdrift_z(i, j, k) = vsdrift_z(i, j, k) / dichtheidSputter(i, j, k)
                            Eave_x(i, j, k) = Eave_x(i, j, k) / dichtheidSputter(i, j, k)
                            Eave_y(i, j, k) = Eave_y(i, j, k) / dichtheidSputter(i, j, k)
                            Eave_z(i, j, k) = Eave_z(i, j, k) / dichtheidSputter(i, j, k)
                        Else
                            vsdrift_x(i, j, k) = 0
                            vsdrift_y(i, j, k) = 0
                            vsdrift_z(i, j, k) = 0
                            Eave_x(i, j, k) = 0
                            Eave_y(i, j, k) = 0
                            Eave_z(i, j, k) = 0
                        End If
                        ' The time itself is divided by Nsim only after the means are taken, so
                        ' the means use the raw total.
                        dichtheidSputter(i, j, k) = dichtheidSputter(i, j, k) / Nsim
                    Next k
                Next j
            Next i
            pathAcc = Path.Combine(folder, "densitySputter.txt")
            wegschrijvenArray(dichtheidSputter, pathAcc, delim)
            pathAcc = Path.Combine(folder, "vsdriftx.txt")
            wegschrijvenArray(vsdrift_x, pathAcc, delim)
            pathAcc = Path.Combine(folder, "vsdrifty.txt")
            wegschrijvenArray(vsdrift_y, pathAcc, delim)
            pathAcc = Path.Combine(folder, "vsdriftz.txt")
            wegschrijvenArray(vsdrift_z, pathAcc, delim)
            pathAcc = Path.Combine(folder, "Eavex.txt")
            wegschrijvenArray(Eave_x, pathAcc, delim)
            pathAcc = Path.Combine(folder, "Eavey.txt")
            wegschrijvenArray(Eave_y, pathAcc, delim)
            pathAcc = Path.Combine(folder, "Eavez.txt")
            wegschrijvenArray(Eave_z, pathAcc, delim)
        End If

        ' Trims banen to the stored trajectories, writes them, then reallocates Nsim + 1 empty
        ' slots and resets the index, so the next call writes only new trajectories.
        If outputBanen Then
            M_banen = index_banen - 1
            ReDim Preserve banen(M_banen)
            pathAcc = Path.Combine(SIMTRAcalculation.outputpad, "trajectories.txt")
            writeTrajectoryData(pathAcc, append)
            ReDim banen(Nsim)
            index_banen = 0
        End If

        '------------------------------------------Objects in the room-----------------------------------------------------
        folder = Path.Combine(SIMTRAcalculation.outputpad, "depositionDummyObjects")
        ' Every object and every plane gets a folder, even without saved data.
        If N_extraVoorwerpen <> 0 Then
            If Not My.Computer.FileSystem.DirectoryExists(folder) Then
                My.Computer.FileSystem.CreateDirectory(folder)
            End If
            For i As Integer = 0 To UBound(Hextra)
                Dim objectFolder As String = Path.Combine(folder, extraVoorwerpen(i).name)
                If Not My.Computer.FileSystem.DirectoryExists(objectFolder) Then
                    My.Computer.FileSystem.CreateDirectory(objectFolder)
                End If

                For k As Integer = 0 To UBound(Hextra(i))
                    Dim planeFolder As String = Path.Combine(objectFolder, extraVoorwerpen(i).vlakkenlijst(k).Name)
                    If Not My.Computer.FileSystem.DirectoryExists(planeFolder) Then
                        My.Computer.FileSystem.CreateDirectory(planeFolder)
                    End If
                    If extraVoorwerpen(i).vlakkenlijst(k).opslaanDepositie Then
                        ' normalize the statistics on a per particle basis
                        For hoek1 As Integer = 0 To UBound(Hextra(i)(k), 1)
                            For hoek2 As Integer = 0 To UBound(Hextra(i)(k), 2)
                                If Hextra(i)(k)(hoek1, hoek2, 0) <> 0 Then
                                    For t As Integer = 1 To 6
                                        Hextra(i)(k)(hoek1, hoek2, t) = Hextra(i)(k)(hoek1, hoek2, t) / Hextra(i)(k)(hoek1, hoek2, 0)
                                    Next t
                                End If
                            Next hoek2
                        Next hoek1

                        ' Here the loop variable vlak is the statistic index 0 to 6, not a plane
                        ' index.
                        For vlak As Integer = 0 To 6
                            pathAcc = Path.Combine(planeFolder, String.Format("{0}.txt", statisticsFilenames(vlak)))
                            Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(pathAcc, False, utf8nobom)
                                Dim n1 As Integer = UBound(Hextra(i)(k), 1) + 1
                                Dim n2 As Integer = UBound(Hextra(i)(k), 2) + 1
                                writer.WriteLine(n1 & vbTab & n2 & vbTab & deeltjeNr + 1 & vbTab & statisticsHeader(vlak))
                                For hoek1 As Integer = 0 To n1 - 1
                                    For hoek2 As Integer = 0 To n2 - 2
                                        writer.Write(Hextra(i)(k)(hoek1, hoek2, vlak) & vbTab)
                                    Next hoek2
                                    writer.Write(Hextra(i)(k)(hoek1, n2 - 1, vlak))
                                    writer.Write(vbCrLf)
                                Next hoek1
                            End Using
                        Next

                        extraVoorwerpen(i).vlakkenlijst(k).launchHitCells.WriteToFile(Path.Combine(planeFolder, String.Format("{0}", "LaunchAndHitCells.txt")))
                    End If

                    If extraVoorwerpen(i).vlakkenlijst(k).saveIndividualParticleData Then
                        If Not My.Computer.FileSystem.DirectoryExists(planeFolder) Then
                            My.Computer.FileSystem.CreateDirectory(planeFolder)
                        End If

                        pathAcc = Path.Combine(planeFolder, String.Format("{0}.txt", "ParticleData"))
                        Dim outputData(extraVoorwerpen(i).vlakkenlijst(k).particleData.Count - 1)() As Double
                        Dim j As Integer = 0
                        For Each entry As Double() In extraVoorwerpen(i).vlakkenlijst(k).particleData
                            outputData(j) = entry
                            j = j + 1
                        Next
                        ' Called without the append argument, so the default False applies: the
                        ' file is rewritten from the whole particleData list, which is not cleared
                        ' here.
                        wegschrijvenArray(outputData, pathAcc, delim, particleDataHeader)
                    End If
                Next
            Next
        End If

        '--------------------------------------------------Initial velocity distribution------------------------------------------------------
        Dim sum As Integer = 0
        ' sum counts only binned particles; beginData skips values outside the histogram range, so
        ' it can be smaller than the number of particles.
        For i As Integer = 0 To Ni_ksi - 1
            sum = sum + Hi_ksi(i)
        Next
        Dim x(Ni_ksi - 1, 1) As Double
        ' Turns the ksi histogram into a density on 0 to 1: bin centre (i + 0.5) / Ni_ksi and
        ' height count / sum * Ni_ksi, that is the count divided by sum times the bin width; 250
        ' of 10000 particles in a bin of width 0.01 give 2.5.
        For i As Integer = 0 To Ni_ksi - 1
            x(i, 0) = (i + 0.5) / Ni_ksi
            x(i, 1) = Hi_ksi(i) / sum * Ni_ksi
        Next i
        pathAcc = Path.Combine(SIMTRAcalculation.outputpad, "initialAngularDistribution.txt")
        wegschrijvenArray(x, pathAcc, delim, "cos(theta)  f(cos(theta))")

        sum = 0
        x = New Double(Ni_E - 1, 1) {}
        For i As Integer = 0 To Ni_E - 1
            sum = sum + Hi_E(i)
        Next

        ' Ni_E + 1 bin edges evenly spaced in log10(E): edge i is 10^(-2 + i * 0.1), so edge 0 is
        ' 0.01, edge 10 is 0.1 and edge 50 is 1000.
        Dim gridE(Ni_E) As Double
        For i As Integer = 0 To Ni_E
            gridE(i) = 10 ^ (log10Ei_min + i * (log10Ei_max - log10Ei_min) / Ni_E)
        Next
        For i As Integer = 0 To Ni_E - 1
            ' The abscissa is the arithmetic midpoint of the two edges; the height divides the
            ' count by sum times the bin width, giving a density per unit energy whose integral
            ' over the range is 1.
            x(i, 0) = (gridE(i) + gridE(i + 1)) / 2
            x(i, 1) = Hi_E(i) / (sum * (gridE(i + 1) - gridE(i)))
        Next i
        pathAcc = Path.Combine(SIMTRAcalculation.outputpad, "initialEnergyDistribution.txt")
        wegschrijvenArray(x, pathAcc, delim, "E (eV)" & vbTab & "f(E)(1/eV)")

        '------------------------------------------------surface info----------------------------------------------------
        Dim nr As Integer = 1
        ' nr numbers planes consecutively, magnetron planes first and then each object's planes,
        ' and advances for every plane whether saved or not, so a plane's number depends only on
        ' its position in these lists.
        folder = Path.Combine(SIMTRAcalculation.outputpad, "depositiongraph")
        If Not My.Computer.FileSystem.DirectoryExists(folder) Then
            My.Computer.FileSystem.CreateDirectory(folder)
        End If
        ' Collects naarstring of every plane in the same order, after a leading blank line, for
        ' surfaces.txt at the end.
        Dim sb As StringBuilder = New StringBuilder()
        sb.Append(vbCrLf)
        ' Magnetron planes are included whenever sourceType is non-zero.
        If sourceType <> 0 Then
            For i As Integer = 0 To UBound(magnetron.vlakkenlijst)
                sb.Append(magnetron.vlakkenlijst(i).naarstring())
                If magnetron.vlakkenlijst(i).opslaanDepositie Then
                    pathAcc = Path.Combine(folder, "surfaceNr" & nr & "_magnetron_" & magnetron.vlakkenlijst(i).Name & ".txt")
                    Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(pathAcc, False, utf8nobom)
                        Dim nHoek1 As Integer = magnetron.vlakkenlijst(i).N_1
                        Dim nHoek2 As Integer = magnetron.vlakkenlijst(i).N_2
                        writer.WriteLine(nHoek1 & vbTab & nHoek2 & vbTab & deeltjeNr + 1 & vbTab & "Number of particles")
                        For hoek1 As Integer = 0 To nHoek1 - 1
                            For hoek2 As Integer = 0 To nHoek2 - 2
                                ' Only slot 0, the particle count, goes into these files; the
                                ' in-place normalisation above leaves slot 0 unchanged.
                                writer.Write(Hmag(i)(hoek1, hoek2, 0) & vbTab)
                            Next hoek2
                            writer.Write(Hmag(i)(hoek1, nHoek2 - 1, 0))
                            writer.Write(vbCrLf)
                        Next hoek1
                    End Using
                End If
                nr = nr + 1
            Next
        End If
        For i As Integer = 0 To N_extraVoorwerpen - 1
            For j As Integer = 0 To UBound(extraVoorwerpen(i).vlakkenlijst)
                sb.Append(extraVoorwerpen(i).vlakkenlijst(j).naarstring())
                If extraVoorwerpen(i).vlakkenlijst(j).opslaanDepositie Then
                    pathAcc = Path.Combine(folder, "surfaceNr" & nr & "_" & extraVoorwerpen(i).name & "_" & extraVoorwerpen(i).vlakkenlijst(j).Name & ".txt")
                    Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(pathAcc, False, utf8nobom)
                        Dim nHoek1 As Integer = extraVoorwerpen(i).vlakkenlijst(j).N_1
                        Dim nHoek2 As Integer = extraVoorwerpen(i).vlakkenlijst(j).N_2
                        writer.WriteLine(nHoek1 & vbTab & nHoek2 & vbTab & deeltjeNr + 1 & vbTab & "Number of particles")
                        For hoek1 As Integer = 0 To nHoek1 - 1
                            For hoek2 As Integer = 0 To nHoek2 - 2
                                writer.Write(Hextra(i)(j)(hoek1, hoek2, 0) & vbTab)
                            Next hoek2
                            writer.Write(Hextra(i)(j)(hoek1, nHoek2 - 1, 0))
                            writer.Write(vbCrLf)
                        Next hoek1
                    End Using
                End If
                nr = nr + 1
            Next j
        Next i
        pathAcc = Path.Combine(folder, "surfaces.txt")
        Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(pathAcc, False, utf8nobom)
            writer.Write(sb.ToString())
        End Using
    End Sub


    ''' <summary>
    ''' Stores the current position and E_lab in slot aantalBotsingen of baan; BotsingData
    ''' increments the counter first, so collision n goes to slot n and slot 0 keeps the start row.
    ''' Because the counter rises by one per call, a single growth of 1000 always makes room.
    ''' </summary>
    Public Sub updateBaan() ' We nemen aan dat het elastisch verstrooiing is (De norm van impuls is behouden)
        If aantalBotsingen > grensbaan Then
            grensbaan = grensbaan + 1000
            ' ReDim Preserve keeps the rows already stored.
            ReDim Preserve baan(grensbaan)
        End If
        baan(aantalBotsingen) = {pos_x, pos_y, pos_z, E_lab}
    End Sub

    ''' <summary>
    ''' Copies baan into a new entry of banen with aantalBotsingen + 2 rows: row 0 the five-value
    ''' start row, rows 1 to aantalBotsingen the four-value collision rows, and a last row with the
    ''' current position and E_lab as end point. With 3 collisions the entry has rows 0 to 4. Values
    ''' are copied element by element, so later changes to baan leave the stored entry as it is.
    ''' Must run after the particle's last update and before beginData of the next particle
    ''' reallocates baan.
    ''' </summary>
    Public Sub opslaanBaan()
        ReDim banen(index_banen)(aantalBotsingen + 1)
        ReDim banen(index_banen)(0)(4)
        banen(index_banen)(0)(0) = baan(0)(0)
        banen(index_banen)(0)(1) = baan(0)(1)
        banen(index_banen)(0)(2) = baan(0)(2)
        banen(index_banen)(0)(3) = baan(0)(3)
        banen(index_banen)(0)(4) = baan(0)(4)
        Dim j As Integer
        For j = 1 To aantalBotsingen
            ReDim banen(index_banen)(j)(3)
            banen(index_banen)(j)(0) = baan(j)(0)
            banen(index_banen)(j)(1) = baan(j)(1)
            banen(index_banen)(j)(2) = baan(j)(2)
            banen(index_banen)(j)(3) = baan(j)(3)
        Next
        ReDim banen(index_banen)(aantalBotsingen + 1)(3)
        banen(index_banen)(aantalBotsingen + 1)(0) = pos_x
        banen(index_banen)(aantalBotsingen + 1)(1) = pos_y
        banen(index_banen)(aantalBotsingen + 1)(2) = pos_z
        banen(index_banen)(aantalBotsingen + 1)(3) = E_lab
        index_banen = index_banen + 1

    End Sub

    ''' <summary>
    ''' To be called once per collision after pos_x, pos_y, pos_z and E_lab hold the collision
    ''' state, since updateBaan reads them directly.
    ''' </summary>
    Public Sub BotsingData()
        aantalBotsingen = aantalBotsingen + 1
        If outputBanen = True Then
            updateBaan()
        End If
    End Sub
    'De informatie die nu moet gewijzigd worden.
    Public Sub overgangData()
        ' Zone 1 transitions go to deeltjesII in zone II mode and to deeltjesIII otherwise; zone 2
        ' transitions always go to deeltjesIII; other zone numbers record nothing.
        If depAlles Then
            Select Case zoneNr
                Case 1
                    If isZoneII Then
                        deeltjesII(indexII) = {deeltjeNr, pos_x, pos_y, pos_z, E_lab, n_x, n_y, n_z, aantalBotsingen, afgelegdeWeg, totaleVerstrooiingshoek, reisTijd}
                        indexII = indexII + 1
                    Else
                        deeltjesIII(indexIII) = {deeltjeNr, pos_x, pos_y, pos_z, E_lab, n_x, n_y, n_z, aantalBotsingen, afgelegdeWeg, totaleVerstrooiingshoek, reisTijd}
                        indexIII = indexIII + 1
                    End If
                Case 2
                    deeltjesIII(indexIII) = {deeltjeNr, pos_x, pos_y, pos_z, E_lab, n_x, n_y, n_z, aantalBotsingen, afgelegdeWeg, totaleVerstrooiingshoek, reisTijd}
                    indexIII = indexIII + 1
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Must be called once at the start of every particle, after pos_*, n_*, E_lab and ksi hold its
    ''' start values: it zeroes the per-particle counters, bins ksi and E_lab into the initial
    ''' histograms, stores the start state and, when trajectories are kept, opens a fresh baan
    ''' buffer.
    ''' </summary>
    Public Sub beginData()
        aantalBotsingen = 0
        afgelegdeWeg = 0.0
        totaleVerstrooiingshoek = 0.0
        reisTijd = 0.0
        ' Math.Floor returns a Double that is converted to Integer; the range check keeps ksi = 1
        ' (bin 100) and negative values out.
        Dim loc As Integer = Math.Floor(ksi * Ni_ksi)
        If (loc >= 0 And loc < Ni_ksi) Then
            Hi_ksi(loc) += 1
        End If
        ' Example: E_lab = 20 gives log10 = 1.301 and (1.301 + 2) / 5 * 50 = 33.0, so bin 33;
        ' energies below 0.01 or from 1000 up fall outside and are not counted.
        loc = Math.Floor((Math.Log10(E_lab) - log10Ei_min) / (log10Ei_max - log10Ei_min) * Ni_E)
        If (loc >= 0 And loc < Ni_E) Then
            Hi_E(loc) += 1
        End If

        '------------------------------------------------------------Startdata deeltje-----------------------------------------------------------------------------

        vertrekDatadeeltje = {pos_x, pos_y, pos_z, E_lab, n_x, n_y, n_z}
        '--------------------------------------------------------------------------------------------------------------------------------------------
        If outputBanen = True Then
            ' Fresh buffer of 10001 rows; updateBaan grows it when needed.
            grensbaan = 10000
            ReDim baan(grensbaan)
            baan(0) = {deeltjeNr, pos_x, pos_y, pos_z, E_lab}
        End If
    End Sub

    ''' <summary>
    ''' Walks a straight segment of length s_over from the current position along (n_x, n_y, n_z)
    ''' through the cuboid's density grid, one cell at a time. Each step takes the smaller of the
    ''' distance to the next cell face on each axis and the remaining length, adds the time spent in
    ''' that cell to the density, velocity and energy sums, moves to the exit point and steps the
    ''' index on the axis whose face was hit. Only cuboid chambers are handled, and local copies are
    ''' advanced, so pos_x, pos_y, pos_z keep their values. The start point and whole segment must
    ''' lie inside the grid for the cell indices to stay within the arrays.
    ''' </summary>
    Public Sub updateBaanInfo(ByVal s_over As Double)
        If type_kamer = kamerType.cuboid Then
            Dim pos_width As Double = pos_x
            Dim pos_height As Double = pos_y
            Dim pos_depth As Double = pos_z

            ' Starting cell: with x_min = 0 and delta_xcel = 0.01, pos_x = 0.034 gives i = 3.
            Dim i As Integer = Math.Floor((pos_width - x_min) / delta_xcel)
            Dim j As Integer = Math.Floor((pos_height - y_min) / delta_ycel)
            Dim k As Integer = Math.Floor((pos_depth - z_min) / delta_zcel)
            Dim u As Double = v_s * n_x, v As Double = v_s * n_y, w As Double = v_s * n_z
            Dim dis_width As Double, dis_height As Double, dis_depth As Double, dis_min As Double, s As Double, dir As Integer

            Do
                ' Distance along the direction to the face ahead: the upper face (i + 1) *
                ' delta_xcel + x_min for n_x > 0, the lower face for n_x < 0. Continuing the
                ' example with n_x = 0.5 gives (0.04 - 0.034) / 0.5 = 0.012. A zero component
                ' never reaches a face on that axis, so it gets infinity instead of a division by
                ' zero.
                If n_x > 0 Then
                    dis_width = ((i + 1) * delta_xcel + x_min - pos_width) / n_x
                ElseIf n_x < 0 Then
                    dis_width = (i * delta_xcel + x_min - pos_width) / n_x
                Else
                    dis_width = Double.PositiveInfinity
                End If

                If n_y > 0 Then
                    dis_height = ((j + 1) * delta_ycel + y_min - pos_height) / n_y
                ElseIf n_y < 0 Then
                    dis_height = (j * delta_ycel + y_min - pos_height) / n_y
                Else
                    dis_height = Double.PositiveInfinity
                End If

                If n_z > 0 Then
                    dis_depth = ((k + 1) * delta_zcel + z_min - pos_depth) / n_z
                ElseIf n_z < 0 Then
                    dis_depth = (k * delta_zcel + z_min - pos_depth) / n_z
                Else
                    dis_depth = Double.PositiveInfinity
                End If

                ' Starting from the remaining length means dir stays 0 when the segment ends
                ' inside this cell; strict comparisons let the earlier candidate win ties, and the
                ' other axis then follows in the next step with a distance of 0.
                dis_min = s_over
                dir = 0
                If dis_width < dis_min Then
                    dis_min = dis_width
                    dir = 1
                End If
                If dis_height < dis_min Then
                    dis_min = dis_height
                    dir = 2
                End If
                If dis_depth < dis_min Then
                    dis_min = dis_depth
                    dir = 3
                End If

                ' Distance divided by the speed v_s gives the time spent in the cell, which
                ' weights every sum below.
                s = dis_min / v_s

                dichtheidSputter(i, j, k) += s
                vsdrift_x(i, j, k) += u * s
                vsdrift_y(i, j, k) += v * s
                vsdrift_z(i, j, k) += w * s
                ' Per-axis m_s times velocity component squared, divided by a fixed constant and
                ' weighted by the time in the cell; wegschrijvenData later divides by the cell's
                ' total time.
                Eave_x(i, j, k) += m_s * u * u / 3.2043530599999996E-19 * s
                Eave_y(i, j, k) += m_s * v * v / 3.2043530599999996E-19 * s
                Eave_z(i, j, k) += m_s * w * w / 3.2043530599999996E-19 * s

                pos_width += dis_min * n_x
                pos_height += dis_min * n_y
                pos_depth += dis_min * n_z
                s_over -= dis_min

                ' Only the axis whose face was reached changes cell, by +1 or -1 following the
                ' sign of the direction; dir 0 leaves the indices alone and the loop ends because
                ' s_over has dropped to 0.
                Select Case dir
                    Case 1
                        i = i + Math.Sign(n_x)
                    Case 2
                        j = j + Math.Sign(n_y)
                    Case 3
                        k = k + Math.Sign(n_z)
                End Select

            Loop While s_over > eps
        End If
    End Sub

    ''' <summary>
    ''' Writes each item of a one-based VB Collection, which has to be a Double array, as a line of
    ''' values each followed by delim; the header line is written only when not appending.
    ''' </summary>
    Public Sub wegschrijvenCol(data As Microsoft.VisualBasic.Collection, path As String, delim As String, _
                               Optional firstline As String = "", Optional append As Boolean = False)
        Dim utf8nobom As UTF8Encoding = New UTF8Encoding(False)
        Dim writer As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(path, append, utf8nobom)
        If Not append Then
            writer.Write(firstline & vbCrLf)
        End If
        For i As Integer = 1 To data.Count
            Dim subdata() As Double = data(i)
            For j As Integer = 0 To subdata.Length - 1
                writer.Write(subdata(j) & delim)
            Next
            writer.Write(vbCrLf)
        Next
        writer.Close()
        Return
    End Sub

    ''' <summary>
    ''' Writes a 2-D array transposed: line i2 holds data(0, i2) to data(n1, i2), each value
    ''' followed by delim, after the header line when not appending.
    ''' </summary>
    Public Sub wegschrijvenArrayTranspose(data(,) As Double, path As String, delim As String, _
                Optional firstline As String = "", Optional append As Boolean = False)
        Dim n2, n1 As Integer
        n2 = UBound(data, 2)
        n1 = UBound(data, 1)
        Dim utf8nobom As UTF8Encoding = New UTF8Encoding(False)
        Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(path, append, utf8nobom)
            If Not append Then
                writer.Write(firstline & vbCrLf)
            End If
            For i2 As Integer = 0 To n2
                For i1 As Integer = 0 To n1
                    writer.Write(data(i1, i2) & delim)
                Next
                writer.Write(vbCrLf)
            Next
        End Using
        Return
    End Sub

    ''' <summary>
    ''' Writes a 2-D array row by row: line i holds data(i, 0) to data(i, n2), each value followed
    ''' by delim, with the header line only when not appending.
    ''' </summary>
    Public Sub wegschrijvenArray(data(,) As Double, path As String, delim As String, _
            Optional firstline As String = "", Optional append As Boolean = False)
        Dim n1, n2 As Integer
        n1 = UBound(data, 1)
        n2 = UBound(data, 2)
        Dim utf8nobom As UTF8Encoding = New UTF8Encoding(False)
        Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(path, append, utf8nobom)
            If Not append Then
                writer.Write(firstline & vbCrLf)
            End If
            For i As Integer = 0 To n1
                For j As Integer = 0 To n2
                    writer.Write(data(i, j) & delim)
                Next
                writer.Write(vbCrLf)
            Next
        End Using
        Return
    End Sub

    ''' <summary>
    ''' Jagged version: rows may differ in length and each gets its own line; an empty outer array
    ''' leaves only the header line.
    ''' </summary>
    Public Sub wegschrijvenArray(data()() As Double, path As String, delim As String, _
            Optional firstline As String = "", Optional append As Boolean = False)
        Dim n1, n2 As Integer
        n1 = UBound(data)
        Dim utf8nobom As UTF8Encoding = New UTF8Encoding(False)
        Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(path, append, utf8nobom)
            If Not append Then
                writer.Write(firstline & vbCrLf)
            End If
            For i As Integer = 0 To n1
                n2 = UBound(data(i))
                For j As Integer = 0 To n2
                    writer.Write(data(i)(j) & delim)
                Next
                writer.Write(vbCrLf)
            Next
        End Using

        Return
    End Sub

    ''' <summary>
    ''' Same layout as the Double jagged overload, for Integer rows.
    ''' </summary>
    Public Sub wegschrijvenArray(ByVal data()() As Integer, ByVal path As String, ByVal delim As String, _
            Optional firstline As String = "", Optional append As Boolean = False)
        Dim n1, n2 As Integer
        n1 = UBound(data)
        Dim utf8nobom As UTF8Encoding = New UTF8Encoding(False)
        Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(path, append, utf8nobom)
            If Not append Then
                writer.Write(firstline & vbCrLf)
            End If
            For i As Integer = 0 To n1
                n2 = UBound(data(i))
                For j As Integer = 0 To n2
                    writer.Write(data(i)(j) & delim)
                Next
                writer.Write(vbCrLf)
            Next
        End Using
        Return
    End Sub

    Public Sub wegschrijvenArray(data(,,) As Double, path As String, delim As String, Optional append As Boolean = False)
        Dim n1, n2, n3 As Integer
        n1 = UBound(data, 1)
        n2 = UBound(data, 2)
        n3 = UBound(data, 3)
        Dim utf8nobom As UTF8Encoding = New UTF8Encoding(False)
        Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(path, False, utf8nobom)
            writer.WriteLine(n1 + 1 & vbTab & n2 + 1 & vbTab & n3 + 1)
            For i As Integer = 0 To n1
                For j As Integer = 0 To n2 - 1
                    For k As Integer = 0 To n3
                        writer.Write(data(i, j, k) & delim)
                    Next
                Next
                For j As Integer = 0 To n3 - 1
                    writer.Write(data(i, n2, j) & delim)
                Next
                writer.Write(data(i, n2, n3))
                writer.Write(vbCrLf)
            Next
        End Using
        Return
    End Sub

    ''' <summary>
    ''' Integer counterpart with the same layout as the Double 3-D writer.
    ''' </summary>
    Public Sub wegschrijvenArray(data(,,) As Integer, path As String, delim As String, Optional append As Boolean = False)
        Dim n1, n2, n3 As Integer
        n1 = UBound(data, 1)
        n2 = UBound(data, 2)
        n3 = UBound(data, 3)
        Dim utf8nobom As UTF8Encoding = New UTF8Encoding(False)
        Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(path, False, utf8nobom)
            writer.WriteLine(n1 + 1 & vbTab & n2 + 1 & vbTab & n3 + 1)
            For i As Integer = 0 To n1
                For j As Integer = 0 To n2 - 1
                    For k As Integer = 0 To n3
                        writer.Write(data(i, j, k) & delim)
                    Next
                Next
                For j As Integer = 0 To n3 - 1
                    writer.Write(data(i, n2, j) & delim)
                Next
                writer.Write(data(i, n2, n3))
                writer.Write(vbCrLf)
            Next
        End Using
        Return
    End Sub

    ''' <summary>
    ''' For each stored trajectory writes a line with the particle number plus one and h, the
    ''' collision count; a line with the start position and energy; then h + 1 lines of x, y, z and
    ''' E, the collisions followed by the end point. An entry with 3 collisions has UBound 4, so h =
    ''' 3 and rows 1 to 4 are written.
    ''' </summary>
    Public Sub writeTrajectoryData(ByVal bestand As String, append As Boolean)
        M_banen = index_banen - 1
        ReDim Preserve banen(M_banen)
        Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(bestand, append, utf8nobom)
            Dim h As Integer
            For i As Integer = 0 To M_banen
                h = UBound(banen(i)) - 1
                ' banen(i)(0)(0) is the deeltjeNr stored in the start row by beginData and copied
                ' by opslaanBaan.
                writer.WriteLine(banen(i)(0)(0) + 1 & vbTab & h)
                writer.WriteLine(banen(i)(0)(1) & vbTab & banen(i)(0)(2) & vbTab & banen(i)(0)(3) & vbTab & banen(i)(0)(4))
                For j As Integer = 1 To h + 1
                    For k As Integer = 0 To 3
                        writer.Write(banen(i)(j)(k) & vbTab)
                    Next
                    writer.Write(vbCrLf)
                Next j
            Next i
        End Using
    End Sub

End Module
End Namespace
