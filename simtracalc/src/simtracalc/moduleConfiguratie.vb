' Tracks a particle through a chamber geometry and records where it ends.
' initialisatieConfiguratie must run first: it sets the chamber bounding box from type_kamer and
' builds the detector and extra-object voorWerp instances. For each flight step, grenzen starts
' from a trial step lambda. The chamber walls, the current detector group and the extra objects
' may shorten the shared step s when they are met sooner, the magnetron is also consulted, and
' then the position is advanced. depositieData then reads the doelwit, vlak, ksi, local hit
' coordinates and cell indices left in the shared fields and adds the particle to the matching
' histograms and lists. The oppervlak subclasses supply the ray-surface tests and the local
' coordinate maps that voorWerp combines.
Imports Microsoft.VisualBasic.FileIO

Namespace simtracalc
Module moduleConfiguratie
    'Configuratie SIMTRA
    Friend eps As Double = 0.0000000001

    ''' <summary>
    ''' Picks the chamber geometry used by initialisatieConfiguratie, vertrektBinnenKamer, grenzen
    ''' and depositieData. A value with no matching Case leaves the box limits unset, makes
    ''' vertrektBinnenKamer return False and adds no wall tests in grenzen.
    ''' </summary>
    Friend type_kamer As kamerType
    ''' <summary>
    ''' Full chamber lengths. x and y are centred on the origin, half on each side, while z runs up
    ''' from 0, or from dikte_orof for the planar monitor, as set in initialisatieConfiguratie.
    ''' </summary>
    Friend kamerlengte_x, kamerlengte_y, kamerlengte_z As Double
    ''' <summary>
    ''' kamerstraal is the radius of the cylinder chamber. straal_orof and dikte_orof give the
    ''' radius and height of the orifice cylinder from z = 0 to z = dikte_orof, and straal_sfeer is
    ''' the radius of the hemisphere or half-cylinder sitting on top of it.
    ''' </summary>
    Friend kamerstraal, straal_orof, dikte_orof, straal_sfeer As Double
    ''' <summary>
    ''' metDetectoren turns detector construction and hit tests on. PosOrUitBestand chooses between
    ''' reading many detector poses from bestandPosOrDet and using the single pose in
    ''' xvoor_det..psi_det.
    ''' </summary>
    Friend metDetectoren, PosOrUitBestand As Boolean
    Friend bestandPosOrDet As String
    Friend detectorenGegroepeerd As Boolean
    Friend bestandDetGroepen As String
    ''' <summary>
    ''' Detector dimensions passed to Maak_Detector. delta_xdet, delta_ydet and delta_zdet are
    ''' half-widths of the box, delta_rho2det is the entrance hole radius, delta_rho1det is the
    ''' radius of the sensor disc and delta_hdet is the depth of the sensor behind the entrance
    ''' face.
    ''' </summary>
    Friend delta_xdet, delta_ydet, delta_zdet, delta_hdet, delta_rho1det, delta_rho2det As Double
    ''' <summary>
    ''' Position and Euler angles in degrees of the single detector; the position is where the
    ''' centre of its entrance face ends up.
    ''' </summary>
    Friend xvoor_det, yvoor_det, zvoor_det, phi_det, theta_det, psi_det As Double
    Friend extraVoorwerpenPar() As voorwerpParameters
    Friend metSubstraat As Boolean
    ''' <summary>
    ''' Substrate disc of radius rho_sub centred at (x_sub, y_sub). When metSubstraat is set,
    ''' chamber hits on the cuboid lid (vlak 6) or the cylinder top (vlak 2) inside this disc are
    ''' stored in deeltjesSubstraat.
    ''' </summary>
    Friend rho_sub, x_sub, y_sub As Double
    Friend DEBUG_VAR As Integer = 0

    'Global variables
    Private s As Double
    ''' <summary>
    ''' doelwit says what stopped the step: 0 nothing, 1 a chamber wall, 2 the magnetron, 3 a
    ''' detector and 4 + i extra object i. vlak is the 1-based surface number within it, and some
    ''' chambers use 0 for the orifice floor. OpNrDetInGroep is the position of the hit detector
    ''' inside the current group.
    ''' </summary>
    Friend doelwit, vlak, OpNrDetInGroep As Integer
    ''' <summary>
    ''' Hit point in the local a, b, c axes of the surface that was hit, written by the oppervlak
    ''' geraakt overrides.
    ''' </summary>
    Friend pos_a, pos_b, pos_c As Double
    ''' <summary>
    ''' Flight direction in the same local axes, also written by the surface that was hit.
    ''' </summary>
    Friend nvec_a, nvec_b, nvec_c As Double

    Friend x_min, x_max, y_min, y_max, z_min, z_max As Double 'Coordinates of the bounding box surrounding the system
    ''' <summary>
    ''' Set only for the planar monitor, as the smaller half-width of its box, so the radial
    ''' histogram Hrho stays inside the nearest side wall.
    ''' </summary>
    Friend rho_max As Double  'Monitor

    ''' <summary>
    ''' One voorWerp per detector, built in initialisatieConfiguratie; index i holds detector number
    ''' i + 1 as used in groepen.
    ''' </summary>
    Friend detectoren() As voorWerp
    Friend aantalDetectoren, Nrdet As Integer
    ''' <summary>
    ''' Jagged array in which each row is one group read from bestandDetGroepen and holds 1-based
    ''' detector numbers. grenzen tests only the detectors of row NrGroep.
    ''' </summary>
    Friend groepen()() As Integer
    Friend aantalGroepen, NrGroep, aantalDetInGroep As Integer
    ''' <summary>
    ''' One row per detector: positieDetector holds x, y, z and orientatieDetector the three
    ''' orientation angles. They are filled from the file or from the single pose.
    ''' </summary>
    Friend positieDetector(,) As Double
    Friend orientatieDetector(,) As Double
    ''' <summary>
    ''' Extra objects built from extraVoorwerpenPar; extra object i is reported with doelwit 4 + i.
    ''' </summary>
    Friend extraVoorwerpen() As voorWerp
    Friend N_extraVoorwerpen As Integer

    ''' <summary>
    ''' Must run before any particle is traced. It fixes the box limits used by grenzen and
    ''' depositieData, fills positieDetector and orientatieDetector, and builds detectoren and
    ''' extraVoorwerpen. A read failure in either detector file is logged to runlog and sets
    ''' terminate instead of raising.
    ''' </summary>
    Public Sub initialisatieConfiguratie()
        'Box that surrounds the system. All passed particles can be seen as lost.
        Select Case type_kamer
            Case kamerType.cuboid
                ' The cuboid is centred on the z axis with its floor at z = 0; for example
                ' kamerlengte_x = 10 gives x_min = -5 and x_max = 5.
                x_max = kamerlengte_x / 2
                x_min = -x_max
                y_max = kamerlengte_y / 2
                y_min = -y_max
                z_max = kamerlengte_z
                z_min = 0
            Case kamerType.cylinder
                ' Only z limits are needed here; the radial limit is tested against kamerstraal
                ' directly in grenzen and vertrektBinnenKamer.
                z_max = kamerlengte_z
                z_min = 0
            Case kamerType.planarmonitor
                x_max = kamerlengte_x / 2
                x_min = -x_max
                y_max = kamerlengte_y / 2
                y_min = -y_max
                ' The monitor box sits on top of the orifice, so its floor is at dikte_orof and
                ' its lid kamerlengte_z higher.
                z_min = dikte_orof
                z_max = kamerlengte_z + dikte_orof
                ' rho_max is the smaller half-width, the largest circle that fits inside the box;
                ' lengths 10 by 6, for example, give rho_max = 3.
                If x_max < y_max Then rho_max = x_max Else rho_max = y_max
            Case Else
        End Select

        'System detectors
        If metDetectoren Then 'Detectors are added to the system
            If PosOrUitBestand Then 'From file
                Try
                    ' Each line of the position file holds six tab-separated numbers: x, y, z,
                    ' then the three orientation angles.
                    Using parser As New TextFieldParser(bestandPosOrDet)
                        parser.Delimiters = New String() {vbTab}
                        Dim regels As List(Of Double())
                        regels = New List(Of Double())
                        While Not parser.EndOfData
                            Try
                                ' Exactly six values are read. A line with fewer fields or a
                                ' non-numeric field throws inside this inner Try and is skipped
                                ' after a log entry, and any fields after the sixth are ignored.
                                Dim regel(5) As Double
                                Dim tmp() As String
                                Dim i As Integer
                                tmp = parser.ReadFields
                                i = 0
                                Do
                                    regel(i) = CDbl(tmp(i))
                                    i += 1
                                Loop While i <= 5
                                regels.Add(regel)
                            Catch ex As Exception
                                runlog.AppendLine("During reading of file with detector positions and orientation:" + vbCrLf + "Line " + ex.Message + "is not valid and will be skipped.")
                            End Try
                        End While
                        ' The arrays are sized to the valid lines only. With no valid line,
                        ' aantalDetectoren is 0 and both arrays get an upper bound of -1 in their
                        ' first dimension.
                        aantalDetectoren = regels.Count
                        ReDim positieDetector(aantalDetectoren - 1, 2)
                        ReDim orientatieDetector(aantalDetectoren - 1, 2)
                        For i = 0 To aantalDetectoren - 1
                            positieDetector(i, 0) = regels.Item(i)(0)
                            positieDetector(i, 1) = regels.Item(i)(1)
                            positieDetector(i, 2) = regels.Item(i)(2)
                            orientatieDetector(i, 0) = regels.Item(i)(3)
                            orientatieDetector(i, 1) = regels.Item(i)(4)
                            orientatieDetector(i, 2) = regels.Item(i)(5)
                        Next
                    End Using
                Catch ex As IO.FileNotFoundException
                    ' Sets terminate rather than rethrowing, so execution carries on through the
                    ' remaining steps of this Sub.
                    runlog.AppendLine("File with the detector positions and orientations could not be found")
                    runlog.AppendLine("Simulation aborted")
                    terminate = True
                Catch ex As Exception
                    runlog.AppendLine("File with the detector positions and orientations not be read properly" + vbCrLf + ex.Message.ToString)
                    runlog.AppendLine("Simulation aborted")
                    terminate = True
                End Try

                If detectorenGegroepeerd Then
                    Try
                        ' The group file is comma-separated. Each line becomes one group of
                        ' detector numbers, and lines may differ in length.
                        Using parser As New TextFieldParser(bestandDetGroepen)
                            parser.Delimiters = New String() {","}
                            Dim regels As List(Of Integer())
                            regels = New List(Of Integer())
                            While Not parser.EndOfData
                                Try
                                    Dim nr As Integer
                                    Dim regel() As Integer
                                    Dim tmp() As String
                                    tmp = parser.ReadFields
                                    ' UBound gives the last index, so regel has exactly one slot
                                    ' per field. A non-numeric field makes CInt throw, and the
                                    ' whole line is skipped.
                                    nr = UBound(tmp)
                                    ReDim regel(nr)
                                    For i = 0 To nr
                                        regel(i) = CInt(tmp(i))
                                    Next
                                    regels.Add(regel)
                                Catch ex As Exception
                                    runlog.AppendLine("During reading of file with detector groups:" + vbCrLf + "Line " + ex.Message + "is not valid and will be skipped.")
                                End Try
                            End While
                            aantalGroepen = regels.Count
                            ' groepen keeps the order of the valid lines, so group k is the (k +
                            ' 1)-th valid line of the file.
                            groepen = regels.ToArray
                        End Using
                    Catch ex As IO.FileNotFoundException
                        runlog.AppendLine("File with the detector groups could not be found")
                        runlog.AppendLine("Simulation aborted")
                        terminate = True
                    Catch ex As Exception
                        runlog.AppendLine("File with the detector groups could not be read properly" + vbCrLf + ex.Message.ToString)
                        runlog.AppendLine("Simulation aborted")
                        terminate = True
                    End Try
                End If

                ' When the last sputter surface is a cylinder piece, file positions are relative
                ' to the magnetron origin and are shifted by magnetronPar.x, y and z. The angles
                ' are multiplied by 180 / pi, turning radians into the degrees that the voorWerp
                ' constructor expects.
                If sourceType = sputSysType.magnetron Then 'the detector positions are given in the magnetron coordinate system
                    If magnetronPar.vlakkenPar(surfaceSputters - 1).soortvlak = vlaktype.cylinderpiece Then
                        For i = 0 To aantalDetectoren - 1
                            positieDetector(i, 0) += magnetronPar.x
                            positieDetector(i, 1) += magnetronPar.y
                            positieDetector(i, 2) += magnetronPar.z
                            orientatieDetector(i, 0) *= 180 / Math.PI
                            orientatieDetector(i, 1) *= 180 / Math.PI
                            orientatieDetector(i, 2) *= 180 / Math.PI
                        Next
                    End If
                End If
            Else 'Een enkele detector
                ' Single-detector mode yields exactly one detector at the pose in
                ' xvoor_det..psi_det.
                aantalDetectoren = 1
                ReDim positieDetector(aantalDetectoren - 1, 2)
                ReDim orientatieDetector(aantalDetectoren - 1, 2)
                positieDetector(0, 0) = xvoor_det
                positieDetector(0, 1) = yvoor_det
                positieDetector(0, 2) = zvoor_det
                orientatieDetector(0, 0) = phi_det
                orientatieDetector(0, 1) = theta_det
                orientatieDetector(0, 2) = psi_det
            End If
            ReDim detectoren(aantalDetectoren - 1)

            For i = 0 To aantalDetectoren - 1
                ' Each detector is built around its own origin and then moved by its origin minus
                ' the origin of its entrance face, vlakkenlijst(4). For example, an unrotated
                ' detector placed at (0, 0, 10) with delta_zdet = 1 first has its entrance face at
                ' z = 9 and is shifted by +1, so that face sits at z = 10.
                detectoren(i) = New voorWerp(Maak_Detector(positieDetector(i, 0), positieDetector(i, 1), positieDetector(i, 2), _
                                                       orientatieDetector(i, 0), orientatieDetector(i, 1), orientatieDetector(i, 2), _
                                                       delta_xdet, delta_ydet, delta_zdet, delta_rho1det, delta_rho2det, delta_hdet, _
                                                       saveDepDet, Nx_det, Ny_det, False))
                'Detector is shifted so that the centre of its entrance plane lies at the given position
                detectoren(i).verplaats(detectoren(i).x0 - detectoren(i).vlakkenlijst(4).x0, detectoren(i).y0 - detectoren(i).vlakkenlijst(4).y0, detectoren(i).z0 - detectoren(i).vlakkenlijst(4).z0)
            Next
        End If


        'extra voorwerpen
        N_extraVoorwerpen = UBound(extraVoorwerpenPar) + 1
        ' UBound + 1 is the element count, so a parameter array with upper bound -1 gives zero
        ' extra objects and an empty extraVoorwerpen.
        ReDim extraVoorwerpen(N_extraVoorwerpen - 1)
        For i = 0 To N_extraVoorwerpen - 1
            extraVoorwerpen(i) = New voorWerp(extraVoorwerpenPar(i))
        Next

    End Sub


    ''' <summary>
    ''' Returns whether pos_x, pos_y, pos_z lies strictly inside the chamber volume for the selected
    ''' type. A point exactly on a wall counts as outside, and unknown types return False.
    ''' </summary>
    Function vertrektBinnenKamer() As Boolean
        Dim resultaat As Boolean = False

        Select Case type_kamer
            Case kamerType.cuboid
                resultaat = (pos_x > x_min And pos_x < x_max And pos_y > y_min And pos_y < y_max And pos_z > z_min And pos_z < z_max)
            Case kamerType.cylinder
                resultaat = (pos_z > z_min And pos_z < z_max) And (pos_x * pos_x + pos_y * pos_y < kamerstraal * kamerstraal)
            Case kamerType.demisphere
                ' Inside either the orifice cylinder (radius straal_orof, 0 < z < dikte_orof) or
                ' the sphere of radius straal_sfeer centred at (0, 0, dikte_orof) above the
                ' orifice top.
                resultaat = (pos_x * pos_x + pos_y * pos_y < straal_orof * straal_orof And pos_z > 0 And pos_z < dikte_orof) Or _
                            ((pos_x ^ 2) + (pos_y ^ 2) + (pos_z - dikte_orof) ^ 2 < straal_sfeer ^ 2 And pos_z > dikte_orof)
            Case kamerType.demicylinder
                ' The same orifice, or a half-cylinder of radius straal_sfeer around the y axis at
                ' height dikte_orof. The half-cylinder is limited to a thin slab |y| < 0.01, which
                ' matches the y0 end caps in grenzen.
                resultaat = (pos_x * pos_x + pos_y * pos_y < straal_orof * straal_orof And pos_z > 0 And pos_z < dikte_orof) Or _
                            ((pos_x ^ 2) + (pos_z - dikte_orof) ^ 2 < straal_sfeer ^ 2 And Math.Abs(pos_y) < 0.01 And pos_z > dikte_orof)
            Case kamerType.planarmonitor
                ' Either inside the monitor box or inside the orifice cylinder below it.
                resultaat = (pos_x > x_min And pos_x < x_max And pos_y > y_min And pos_y < y_max And pos_z > z_min And pos_z < z_max) Or _
                            ((pos_x * pos_x + pos_y * pos_y < straal_orof * straal_orof) And pos_z > 0 And pos_z < dikte_orof)
            Case Else
        End Select
        Return resultaat
    End Function

    ''' <summary>
    ''' Moves the particle along its direction (n_x, n_y, n_z), taken as a unit vector, by lambda or
    ''' by the distance to the first surface met, whichever is smaller. Every test compares against
    ''' and may lower the module field s, so a later test only wins if it is closer. The result is
    ''' left in doelwit, vlak, ksi, s, the new position, afgelegdeWeg, reisTijd and binnenKamer.
    ''' </summary>
    Sub grenzen(ByVal lambda As Double)

        Dim ttt As Double
        Dim discriminant, s1, s2 As Double
        Dim A, B, C, R As Double
        Dim pos_xs1, pos_ys1, pos_zs1 As Double 'Wordt gebruikt om na te gaan of het snijpunten bedoelt zijn
        Dim x_r, y_r, z_r As Double 'Assenstelsel met oorsprong geplaatst op (x0,y0,z0)

        ' s starts at the trial step; if nothing is closer it stays lambda and doelwit stays 0.
        s = lambda
        doelwit = 0 'Het deeltje valt nergens binnen
        OpNrDetInGroep = 0

        Select Case type_kamer
            Case kamerType.cuboid
                'vlak x = x_max
                If n_x > 0 Then
                    ' Inside the box, only the wall ahead on each axis can be reached. The
                    ' distance is the axis gap divided by the direction component; for example
                    ' pos_x = 1, x_max = 5 and n_x = 0.5 give ttt = 8. ksi is then the cosine
                    ' between the direction and the wall normal.
                    ttt = (x_max - pos_x) / n_x 'tijd tot het snijpunt met vlak
                    If ttt < s Then
                        doelwit = 1
                        vlak = 2
                        ksi = n_x
                        s = ttt
                    End If
                Else 'n_x < 0
                    ttt = (x_min - pos_x) / n_x
                    If ttt < s Then
                        doelwit = 1
                        vlak = 1
                        ksi = -n_x
                        s = ttt
                    End If
                End If

                'vlak y = y_max
                If n_y > 0 Then
                    ttt = (y_max - pos_y) / n_y 'tijd tot het snijpunt met vlak
                    If ttt < s Then
                        doelwit = 1
                        vlak = 4
                        ksi = n_y
                        s = ttt
                    End If
                Else 'n_y < 0
                    ttt = (y_min - pos_y) / n_y
                    If ttt < s Then
                        doelwit = 1
                        vlak = 3
                        ksi = -n_y
                        s = ttt
                    End If
                End If

                'vlak z = z_max
                If n_z > 0 Then
                    ttt = (z_max - pos_z) / n_z 'tijd tot het snijpunt met vlak
                    If ttt < s Then
                        doelwit = 1
                        vlak = 6
                        ksi = n_z
                        s = ttt
                    End If
                Else 'n_z < 0
                    ttt = (z_min - pos_z) / n_z
                    If ttt < s Then
                        doelwit = 1
                        vlak = 5
                        ksi = -n_z
                        s = ttt
                    End If
                End If
            Case kamerType.cylinder
                'vlak z = z_max
                If n_z > 0 Then
                    ttt = (z_max - pos_z) / n_z 'tijd tot het snijpunt met vlak
                    If ttt < s Then
                        doelwit = 1
                        vlak = 2
                        ksi = n_z
                        s = ttt
                    End If
                Else 'n_z < 0
                    ttt = (z_min - pos_z) / n_z
                    If ttt < s Then
                        doelwit = 1
                        vlak = 1
                        ksi = -n_z
                        s = ttt
                    End If
                End If

                'Muurvlak van de cylinder (vlak 3).
                A = (n_x * n_x + n_y * n_y)
                ' The wall test solves |(pos_x + t n_x, pos_y + t n_y)| = kamerstraal as A t^2 + B
                ' t + C = 0. A direction parallel to the axis gives A = B = 0, so both roots are
                ' NaN and no wall hit is recorded.
                B = 2 * (pos_x * n_x + pos_y * n_y)
                C = pos_x * pos_x + pos_y * pos_y - kamerstraal * kamerstraal
                discriminant = B * B - 4 * A * C
                If discriminant >= 0 Then
                    ' From inside the cylinder C < 0, so one root is negative and s1 is the
                    ' forward exit; both roots are still checked against s.
                    s1 = (-B + Math.Sqrt(discriminant)) / (2 * A)
                    s2 = (-B - Math.Sqrt(discriminant)) / (2 * A)
                    If s1 > 0 AndAlso s1 < s Then
                        'Controleren of het snijpunt binnen de randen van de cylinder ligt
                        pos_xs1 = pos_x + s1 * n_x
                        pos_ys1 = pos_y + s1 * n_y
                        pos_zs1 = pos_z + s1 * n_z
                        ' A wall crossing only counts between the floor and the lid; outside that
                        ' range the flat-end tests above decide.
                        If pos_zs1 > z_min AndAlso pos_zs1 < z_max Then
                            s = s1
                            doelwit = 1
                            vlak = 3
                            ' The wall normal at the hit point is (x, y) / kamerstraal, so ksi is
                            ' the absolute cosine between the direction and that normal.
                            ksi = Math.Abs(n_x * pos_xs1 + n_y * pos_ys1) / kamerstraal
                        End If
                    End If

                    If s2 > 0 AndAlso s2 < s Then
                        pos_xs1 = pos_x + s2 * n_x
                        pos_ys1 = pos_y + s2 * n_y
                        pos_zs1 = pos_z + s2 * n_z
                        If pos_zs1 > z_min AndAlso pos_zs1 < z_max Then
                            s = s2
                            doelwit = 1
                            vlak = 3
                            ksi = Math.Abs(n_x * pos_xs1 + n_y * pos_ys1) / kamerstraal
                        End If
                    End If
                End If

            Case kamerType.demisphere
                'Coordinaat-transformatie naar (x0,y0,z0)
                x_r = pos_x - 0 : y_r = pos_y - 0 : z_r = pos_z - 0

                'Muur van de opening (vlak 1)
                A = (n_x * n_x + n_y * n_y)
                B = 2 * (x_r * n_x + y_r * n_y)
                C = x_r * x_r + y_r * y_r - straal_orof * straal_orof
                discriminant = B ^ 2 - 4 * A * C
                If discriminant >= 0 Then
                    s1 = (-B + Math.Sqrt(discriminant)) / (2 * A)
                    s2 = (-B - Math.Sqrt(discriminant)) / (2 * A)
                    If s1 > 0 AndAlso s1 < s Then
                        pos_zs1 = z_r + s1 * n_z
                        pos_xs1 = x_r + s1 * n_x
                        pos_ys1 = y_r + s1 * n_y
                        If pos_zs1 > 0 AndAlso pos_zs1 < dikte_orof Then
                            s = s1
                            doelwit = 1
                            vlak = 1
                            ksi = Math.Abs(n_x * pos_xs1 + n_y * pos_ys1) / straal_orof
                        End If
                    End If

                    If s2 > 0 AndAlso s2 < s Then
                        pos_zs1 = z_r + s2 * n_z
                        pos_xs1 = x_r + s2 * n_x
                        pos_ys1 = y_r + s2 * n_y
                        If pos_zs1 > 0 AndAlso pos_zs1 < dikte_orof Then
                            s = s2
                            doelwit = 1
                            vlak = 1
                            ksi = Math.Abs(n_x * pos_xs1 + n_y * pos_ys1) / straal_orof
                        End If
                    End If
                End If

                'Snelheid loodrecht op de xy grensvlak.
                If n_z < 0 Then
                    ' The orifice floor at z = 0 can be reached only when moving down; vlak 0
                    ' means a hit on the floor disc inside straal_orof.
                    ttt = z_r / -n_z 'tijd tot het snijpunt met vlak
                    If ttt < s Then 'Gaan tot het volgend vlak
                        pos_zs1 = z_r + ttt * n_z
                        pos_xs1 = x_r + ttt * n_x
                        pos_ys1 = y_r + ttt * n_y
                        If (pos_xs1 * pos_xs1 + pos_ys1 * pos_ys1) < straal_orof * straal_orof Then
                            doelwit = 1
                            vlak = 0
                            ksi = -n_z
                            s = ttt
                        End If
                    End If
                End If

                ' The origin moves to the orifice top, so z_r = 0 is the flat annulus and the
                ' sphere is centred here.
                x_r = pos_x : y_r = pos_y : z_r = pos_z - dikte_orof

                'Oppervlak van de halve schijf
                ttt = z_r / -n_z 'tijd tot het snijpunt met vlak
                ' Flat ring at z = dikte_orof outside the orifice radius; ttt > 0 rejects the
                ' plane when it lies behind the particle.
                If ttt > 0 And ttt < s Then 'Gaan tot het volgend vlak
                    pos_xs1 = x_r + ttt * n_x
                    pos_ys1 = y_r + ttt * n_y
                    pos_zs1 = z_r + ttt * n_z
                    If (pos_xs1 * pos_xs1 + pos_ys1 * pos_ys1) > straal_orof * straal_orof Then
                        doelwit = 1
                        vlak = 2
                        s = ttt
                        ksi = -n_z
                    End If
                End If

                'sfeer
                R = x_r * x_r + y_r * y_r + z_r * z_r
                ' A = 1 holds because the direction is a unit vector. Sphere hits are vlak 3, with
                ' ksi = |r . n| / straal_sfeer, the cosine against the radial normal.
                A = 1
                B = 2 * (x_r * n_x + y_r * n_y + z_r * n_z)
                C = R - straal_sfeer * straal_sfeer
                discriminant = B * B - 4 * A * C
                If discriminant >= 0 Then
                    s1 = (-B + Math.Sqrt(discriminant)) / (2 * A)
                    s2 = (-B - Math.Sqrt(discriminant)) / (2 * A)
                    If (s1 > 0 And s1 < s) Then
                        pos_xs1 = x_r + s1 * n_x
                        pos_ys1 = y_r + s1 * n_y
                        pos_zs1 = z_r + s1 * n_z
                        doelwit = 1
                        vlak = 3
                        ksi = Math.Abs(pos_xs1 * n_x + pos_ys1 * n_y + pos_zs1 * n_z) / straal_sfeer
                        s = s1
                    End If

                    If (s2 > 0 And s2 < s) Then
                        pos_xs1 = x_r + s2 * n_x
                        pos_ys1 = y_r + s2 * n_y
                        pos_zs1 = z_r + s2 * n_z
                        doelwit = 1
                        vlak = 3
                        ksi = Math.Abs(pos_xs1 * n_x + pos_ys1 * n_y + pos_zs1 * n_z) / straal_sfeer
                        s = s2
                    End If
                End If
            Case kamerType.demicylinder
                ' y0 is the half-thickness of the slab in y and has to match the 0.01 used in
                ' vertrektBinnenKamer.
                Dim y0 As Double = 1 * 0.01

                'Coordinaat-transformatie naar (x0,y0,z0)
                x_r = pos_x - 0 : y_r = pos_y - 0 : z_r = pos_z - 0

                'Muur van de opening (vlak 1)
                A = (n_x * n_x + n_y * n_y)
                B = 2 * (x_r * n_x + y_r * n_y)
                C = x_r * x_r + y_r * y_r - straal_orof * straal_orof
                discriminant = B ^ 2 - 4 * A * C
                If discriminant >= 0 Then
                    s1 = (-B + Math.Sqrt(discriminant)) / (2 * A)
                    s2 = (-B - Math.Sqrt(discriminant)) / (2 * A)
                    If s1 > 0 AndAlso s1 < s Then
                        pos_zs1 = z_r + s1 * n_z
                        pos_xs1 = x_r + s1 * n_x
                        pos_ys1 = y_r + s1 * n_y
                        If pos_zs1 > 0 AndAlso pos_zs1 < dikte_orof Then
                            s = s1
                            doelwit = 1
                            vlak = 1
                            ksi = Math.Abs(n_x * pos_xs1 + n_y * pos_ys1) / straal_orof
                        End If
                    End If

                    If s2 > 0 AndAlso s2 < s Then
                        pos_zs1 = z_r + s2 * n_z
                        pos_xs1 = x_r + s2 * n_x
                        pos_ys1 = y_r + s2 * n_y
                        If pos_zs1 > 0 AndAlso pos_zs1 < dikte_orof Then
                            s = s2
                            doelwit = 1
                            vlak = 1
                            ksi = Math.Abs(n_x * pos_xs1 + n_y * pos_ys1) / straal_orof
                        End If
                    End If
                End If

                'Snelheid loodrecht op de xy grensvlak.
                If n_z < 0 Then
                    ttt = z_r / -n_z 'tijd tot het snijpunt met vlak
                    If ttt < s Then 'Gaan tot het volgend vlak
                        pos_zs1 = z_r + ttt * n_z
                        pos_xs1 = x_r + ttt * n_x
                        pos_ys1 = y_r + ttt * n_y
                        If (pos_xs1 * pos_xs1 + pos_ys1 * pos_ys1) < straal_orof * straal_orof Then
                            doelwit = 1
                            vlak = 0
                            ksi = -n_z
                            s = ttt
                        End If
                    End If
                End If

                x_r = pos_x : y_r = pos_y : z_r = pos_z - dikte_orof

                'Oppervlak van de halve schijf
                ttt = z_r / -n_z 'tijd tot het snijpunt met vlak
                If ttt > 0 And ttt < s Then 'Gaan tot het volgend vlak
                    pos_xs1 = x_r + ttt * n_x
                    pos_ys1 = y_r + ttt * n_y
                    pos_zs1 = z_r + ttt * n_z
                    If (pos_xs1 * pos_xs1 + pos_ys1 * pos_ys1) > straal_orof * straal_orof Then
                        doelwit = 1
                        vlak = 2
                        s = ttt
                        ksi = -n_z
                    End If
                End If

                'Cylinder
                A = (n_x * n_x + n_z * n_z)
                ' The upper surface is a cylinder around the y axis, so only x and z enter the
                ' quadratic, and a hit counts only inside the slab -y0 < y < y0.
                B = 2 * (x_r * n_x + z_r * n_z)
                C = x_r * x_r + z_r * z_r - straal_sfeer * straal_sfeer
                discriminant = B ^ 2 - 4 * A * C
                If discriminant >= 0 Then
                    s1 = (-B + Math.Sqrt(discriminant)) / (2 * A)
                    s2 = (-B - Math.Sqrt(discriminant)) / (2 * A)
                    If s1 > 0 AndAlso s1 < s Then
                        pos_zs1 = z_r + s1 * n_z
                        pos_xs1 = x_r + s1 * n_x
                        pos_ys1 = y_r + s1 * n_y
                        If pos_ys1 > -y0 AndAlso pos_ys1 < y0 Then
                            s = s1
                            doelwit = 1
                            vlak = 3
                            ksi = Math.Abs(n_x * pos_xs1 + n_z * pos_zs1) / straal_sfeer
                        End If
                    End If

                    If s2 > 0 AndAlso s2 < s Then
                        pos_zs1 = z_r + s2 * n_z
                        pos_xs1 = x_r + s2 * n_x
                        pos_ys1 = y_r + s2 * n_y
                        If pos_ys1 > -y0 AndAlso pos_ys1 < y0 Then
                            s = s2
                            doelwit = 1
                            vlak = 3
                            ksi = Math.Abs(n_x * pos_xs1 + n_z * pos_zs1) / straal_sfeer
                        End If
                    End If
                End If

                'vlakken vooraan en achteraan
                'vlak achteraan
                ttt = (y_r + y0) / -n_y 'tijd tot het snijpunt met vlak
                ' End caps lie at y = -y0 (vlak 4) and y = +y0 (vlak 5). The ttt > 0 test keeps
                ' only the cap in the direction of travel, because the other cap gives a negative
                ' time.
                If ttt > 0 And ttt < s Then
                    doelwit = 1
                    vlak = 4
                    s = ttt
                    ksi = -n_y
                End If

                'vlak vooraan
                ttt = (y0 - y_r) / n_y 'tijd tot het snijpunt met vlak
                If ttt > 0 And ttt < s Then
                    doelwit = 1
                    vlak = 5
                    s = ttt
                    ksi = n_y
                End If
            Case kamerType.planarmonitor
                'Coordinaat-transformatie naar (x0,y0,z0)
                x_r = pos_x - 0 : y_r = pos_y - 0 : z_r = pos_z - 0
                ' For the planar monitor, the orifice wall (vlak 3) and floor (vlak 2) are tested
                ' with the orifice axis at the origin. Then come the box walls in x (4, 5) and y
                ' (6, 7), the box floor outside the orifice (8) and the lid (1).
                A = (n_x * n_x + n_y * n_y)
                B = 2 * (x_r * n_x + y_r * n_y)
                C = x_r * x_r + y_r * y_r - straal_orof * straal_orof
                discriminant = B ^ 2 - 4 * A * C
                If discriminant >= 0 Then
                    s1 = (-B + Math.Sqrt(discriminant)) / (2 * A)
                    s2 = (-B - Math.Sqrt(discriminant)) / (2 * A)
                    If s1 > 0 AndAlso s1 < s Then
                        'Controleren of het snijpunt bevat is op het oppervlak
                        pos_zs1 = z_r + s1 * n_z
                        pos_xs1 = x_r + s1 * n_x
                        pos_ys1 = y_r + s1 * n_y
                        If pos_zs1 > 0 AndAlso pos_zs1 < dikte_orof Then
                            s = s1
                            doelwit = 1
                            vlak = 3
                            ksi = Math.Abs(n_x * pos_xs1 + n_y * pos_ys1) / straal_orof
                        End If
                    End If

                    If s2 > 0 AndAlso s2 < s Then
                        pos_zs1 = z_r + s2 * n_z
                        pos_xs1 = x_r + s2 * n_x
                        pos_ys1 = y_r + s2 * n_y
                        If pos_zs1 > 0 AndAlso pos_zs1 < dikte_orof Then
                            s = s2
                            doelwit = 1
                            vlak = 3
                            ksi = Math.Abs(n_x * pos_xs1 + n_y * pos_ys1) / straal_orof
                        End If
                    End If
                End If

                'Snelheid loodrecht op grensvlak
                If n_z < 0 Then
                    ttt = z_r / -n_z 'tijd tot het snijpunt met vlak
                    If ttt < s Then 'Gaan tot het volgend vlak
                        pos_zs1 = z_r + ttt * n_z
                        pos_xs1 = x_r + ttt * n_x
                        pos_ys1 = y_r + ttt * n_y
                        If (pos_xs1 * pos_xs1 + pos_ys1 * pos_ys1) < straal_orof * straal_orof Then
                            doelwit = 1
                            vlak = 2
                            ksi = -n_z
                            s = ttt
                        End If
                    End If
                End If

                'vlak x = x_max
                If n_x > 0 Then
                    ttt = (x_max - pos_x) / n_x 'tijd tot het snijpunt met vlak
                    If ttt < s Then
                        doelwit = 1
                        vlak = 5
                        ksi = n_x
                        s = ttt
                    End If
                Else 'n_x < 0
                    ttt = (x_min - pos_x) / n_x
                    If ttt < s Then
                        doelwit = 1
                        vlak = 4
                        ksi = -n_x
                        s = ttt
                    End If
                End If
                'vlak y = y_max
                If n_y > 0 Then
                    ttt = (y_max - pos_y) / n_y 'tijd tot het snijpunt met vlak
                    If ttt < s Then
                        doelwit = 1
                        vlak = 7
                        ksi = n_y
                        s = ttt
                    End If
                Else 'n_y < 0
                    ttt = (y_min - pos_y) / n_y
                    If ttt < s Then
                        doelwit = 1
                        vlak = 6
                        ksi = -n_y
                        s = ttt
                    End If
                End If
                'vlak z = z_min
                ttt = (pos_z - z_min) / -n_z
                ' The box floor at z_min only counts outside the orifice radius, where the orifice
                ' opens into the box.
                If ttt > 0 And ttt < s Then
                    pos_xs1 = pos_x + ttt * n_x
                    pos_ys1 = pos_y + ttt * n_y
                    pos_zs1 = pos_z + ttt * n_z
                    If pos_xs1 * pos_xs1 + pos_ys1 * pos_ys1 > straal_orof * straal_orof Then
                        doelwit = 1
                        vlak = 8
                        s = ttt
                        ksi = -n_z
                    End If
                End If

                'vlak z = z_max
                ttt = (z_max - pos_z) / n_z
                ' For the lid, ttt > 0 keeps only upward motion; for downward motion ttt is
                ' negative.
                If ttt > 0 And ttt < s Then
                    doelwit = 1
                    vlak = 1
                    s = ttt
                    ksi = n_z
                End If
            Case Else
        End Select


        '--------Magnetron-----------------
        If sourceType <> sputSysType.noOven AndAlso magnetron.Geraakt Then
            ' Tested after the chamber walls, so it replaces doelwit 1 whenever magnetron.Geraakt
            ' reports a hit; the object tests below can in turn replace it.
            doelwit = 2
        End If


        '--------------------------------Systeem detectoren--------------------------------
        If metDetectoren Then
            ' Only the detectors in group NrGroep are tested, and Nrdet is 1-based, hence Nrdet -
            ' 1. Each success has lowered s, so OpNrDetInGroep ends at the nearest detector that
            ' reported a hit.
            For i = 0 To aantalDetInGroep - 1
                Nrdet = groepen(NrGroep)(i) 'Bepaling op onderdeel we in zitten
                If detectoren(Nrdet - 1).Geraakt Then
                    doelwit = 3
                    OpNrDetInGroep = i
                End If      'End If controle detectoren
            Next            'Volgende detector
        End If

        'extra voorwerpen
        For i = 0 To N_extraVoorwerpen - 1
            ' Each voorWerp success has lowered s, so a hit here replaces an earlier doelwit only
            ' when it is nearer.
            If extraVoorwerpen(i).Geraakt Then
                doelwit = 4 + i
            End If
        Next

        '------------------------------------Meettoestellen----------------------------------
        If dichtheidsData Then 'De baandata worden bijgehouden zodat de dichtheidparameters nauwkeuriger kunnen worden berekend
            ' Called before the position update below, so pos still holds the segment start,
            ' together with the final step length s.
            updateBaanInfo(s)
        End If
        afgelegdeWeg = afgelegdeWeg + s
        ' reisTijd grows by s / v_s; for example s = 0.02 at v_s = 1000 adds 2e-5.
        reisTijd = reisTijd + (s / v_s)
        'Berekenen van de nieuwe positie van het deeltje
        pos_x = pos_x + (s * n_x)
        pos_y = pos_y + (s * n_y)
        pos_z = pos_z + (s * n_z)

        ' binnenKamer is True only when the step ended in free space without reaching any surface.
        If doelwit = 0 Then
            binnenKamer = True
        Else
            binnenKamer = False
        End If
    End Sub

    ''' <summary>
    ''' Records the particle that grenzen stopped on a surface. It reads doelwit, vlak, index1,
    ''' index2, hitCell, pos_a..pos_c and ksi as left by grenzen and the hit surface, so it must
    ''' follow that call with no further grenzen in between. Each histogram cell has seven slots: a
    ''' count, then sums of E_lab, ksi, aantalBotsingen, afgelegdeWeg, totaleVerstrooiingshoek and
    ''' reisTijd.
    ''' </summary>
    Public Sub depositieData()
        Dim data_array() As Double = _
            {pos_x, pos_y, pos_z, E_lab, ksi, aantalBotsingen, afgelegdeWeg, totaleVerstrooiingshoek, reisTijd}
        For i = 0 To UBound(data_array)
            ' A NaN or infinite value anywhere in the particle state skips every output by jumping
            ' straight to Slot.
            If Double.IsNaN(data_array(i)) Or Double.IsInfinity(data_array(i)) Then 'controleren op NaN or inf
                GoTo Slot
            End If
        Next

        If depAlles Then
            ' Writes one row per deposited particle into depositie, starting with deeltjeNr,
            ' doelwit and vlak; indexDep is the next free row.
            depositie(indexDep) = New Double() {deeltjeNr, doelwit, vlak, pos_x, pos_y, pos_z, E_lab, ksi, aantalBotsingen, afgelegdeWeg, totaleVerstrooiingshoek, reisTijd}
            indexDep = indexDep + 1
        End If

        If outputBanen Then
            opslaanBaan()
        End If


        Select Case doelwit
            Case 1
                ' vlak 0 (the orifice floor in some chambers) has no list, because the per-wall
                ' lists are indexed by vlak - 1.
                If saveChamberIndiData AndAlso vlak > 0 Then '"Individual particle" data from the chamber walls are saved.
                    Dim VasteData() As Double = _
                        {deeltjeNr, startpos_x, startpos_y, startpos_z, pos_x, pos_y, pos_z, pos_a, pos_b, pos_c, E_lab, ksi, aantalBotsingen, afgelegdeWeg, totaleVerstrooiingshoek, reisTijd}
                    chamberWallIndividualData(vlak - 1).Add(VasteData)
                End If

                Select Case type_kamer
                    Case kamerType.cuboid
                        Select Case vlak
                            Case 1, 2
                                ' Each cuboid wall is binned in its two in-plane coordinates; for
                                ' example y_min = -5, kamerlengte_y = 10, Ncham_y = 20 and pos_y =
                                ' 1.2 give floor(6.2 / 10 * 20) = 12. hitCell flattens the pair as
                                ' index2 times the first-coordinate count plus index1.
                                index1 = CInt(Math.Floor((pos_y - y_min) / kamerlengte_y * Ncham_y))
                                index2 = CInt(Math.Floor((pos_z - z_min) / kamerlengte_z * Ncham_z))
                                hitCell = index2 * Ncham_y + index1
                            Case 3, 4
                                index1 = CInt(Math.Floor((pos_x - x_min) / kamerlengte_x * Ncham_x))
                                index2 = CInt(Math.Floor((pos_z - z_min) / kamerlengte_z * Ncham_z))
                                hitCell = index2 * Ncham_x + index1
                            Case 5, 6
                                index1 = CInt(Math.Floor((pos_x - x_min) / kamerlengte_x * Ncham_x))
                                index2 = CInt(Math.Floor((pos_y - y_min) / kamerlengte_y * Ncham_y))
                                hitCell = index2 * Ncham_x + index1
                            Case Else
                        End Select
                    Case kamerType.cylinder
                        Select Case vlak
                            Case 1, 2 'Basis en deksel
                                ' Floor and lid are binned on a square grid spanning
                                ' -kamerstraal..kamerstraal, so corner cells lie outside the disc.
                                index1 = CInt(Math.Floor((pos_x + kamerstraal) / (2 * kamerstraal) * Ncham_x))
                                index2 = CInt(Math.Floor((pos_y + kamerstraal) / (2 * kamerstraal) * Ncham_y))
                                hitCell = index2 * Ncham_x + index1
                            Case 3
                                Dim theta As Double = Math.Atan2(pos_y, pos_x)
                                If theta < 0 Then theta = theta + 2 * Math.PI
                                ' Atan2 gives -pi..pi, so negative angles are moved to 0..2pi
                                ' before division into Ncham_theta slices; for example theta = pi
                                ' / 2 with 8 slices gives index 2.
                                index1 = CInt(Math.Floor(Ncham_theta * theta / (2 * Math.PI)))
                                index2 = CInt(Math.Floor((pos_z - z_min) / kamerlengte_z * Ncham_z))
                                hitCell = index2 * Ncham_theta + index1
                            Case Else
                        End Select
                    Case kamerType.planarmonitor
                        'De datapunten worden op de kamer op dezelfde manier geregistreerd als bij type_kamer.cuboid
                        If (vlak = 1) Then
                            index1 = CInt(Math.Floor((pos_x - x_min) / kamerlengte_x * Ncham_x))
                            index2 = CInt(Math.Floor((pos_y - y_min) / kamerlengte_y * Ncham_y))
                        End If
                    Case Else
                End Select

                ' Only cuboid and cylinder walls and the monitor lid are accumulated. Even then,
                ' both indices must fall inside the bounds of that wall's Hcham array; any other
                ' index is dropped rather than raising.
                If (type_kamer = kamerType.cuboid Or type_kamer = kamerType.cylinder Or (type_kamer = kamerType.planarmonitor And vlak = 1)) AndAlso _
                             (index1 > -1 And index1 <= UBound(Hcham(vlak - 1), 1) And index2 > -1 And index2 <= UBound(Hcham(vlak - 1), 2)) Then
                    Hcham(vlak - 1)(index1, index2, 0) += 1
                    Hcham(vlak - 1)(index1, index2, 1) += E_lab
                    Hcham(vlak - 1)(index1, index2, 2) += ksi
                    Hcham(vlak - 1)(index1, index2, 3) += aantalBotsingen
                    Hcham(vlak - 1)(index1, index2, 4) += afgelegdeWeg
                    Hcham(vlak - 1)(index1, index2, 5) += totaleVerstrooiingshoek
                    Hcham(vlak - 1)(index1, index2, 6) += reisTijd
                End If

                'Het planar monitor model bevat nog extra metingen: radiaal heeltal.
                If type_kamer = kamerType.planarmonitor And vlak = 1 Then
                    ' Radial bins run from 0 to rho_max; for example radius 1.25 with rho_max = 3
                    ' and Ncham_rho = 30 gives 12. Hits at or beyond rho_max, in the box corners,
                    ' are not recorded.
                    Dim rho_index As Integer = CInt(Math.Floor(Math.Sqrt(pos_x * pos_x + pos_y * pos_y) / rho_max * Ncham_rho))
                    If rho_index < Ncham_rho Then
                        Hrho(rho_index, 0) += 1
                        Hrho(rho_index, 1) += E_lab
                        Hrho(rho_index, 2) += ksi
                        Hrho(rho_index, 3) += aantalBotsingen
                        Hrho(rho_index, 4) += afgelegdeWeg
                        Hrho(rho_index, 5) += totaleVerstrooiingshoek
                        Hrho(rho_index, 6) += reisTijd
                    End If
                End If

                'Substraat
                If (metSubstraat) Then
                    Dim dummy1, dummy2 As Double
                    ' And binds tighter than Or, so this reads (cuboid and vlak 6) or (cylinder
                    ' and vlak 2).
                    If type_kamer = kamerType.cuboid And vlak = 6 Or type_kamer = kamerType.cylinder And vlak = 2 Then
                        'vertrekgegevens van het deeltje op het oppervlak met het substraat, worden genoteerd.
                        dummy1 = pos_x - x_sub : dummy2 = pos_y - y_sub
                        If (dummy1 * dummy1 + dummy2 * dummy2 < rho_sub * rho_sub) Then
                            ' Stores the position relative to the substrate centre with z set to
                            ' 0, followed by E_lab and the flight direction.
                            deeltjesSubstraat(index_substraat) = New Double() {dummy1, dummy2, 0, E_lab, n_x, n_y, n_z}
                            index_substraat = index_substraat + 1
                            If index_substraat > UBound(deeltjesSubstraat) Then

                                ' When the write index passes the end, ReDim Preserve extends the
                                ' array by one million entries and keeps the stored rows.
                                ReDim Preserve deeltjesSubstraat(UBound(deeltjesSubstraat) + 1000000)
                            End If
                        End If
                    End If
                End If

            Case 2
                ' aantalTarget counts hits on magnetron surface number surfaceSputters.
                If vlak = surfaceSputters Then aantalTarget = aantalTarget + 1
                ' index1, index2 and hitCell are not computed here; they are the values the
                ' surface test that recorded the hit left in the shared fields. The same flag
                ' guards the launchCell-to-hitCell count in launchHitCells below.
                If magnetron.vlakkenlijst(vlak - 1).opslaanDepositie Then
                    Hmag(vlak - 1)(index1, index2, 0) += 1
                    Hmag(vlak - 1)(index1, index2, 1) += E_lab
                    Hmag(vlak - 1)(index1, index2, 2) += ksi
                    Hmag(vlak - 1)(index1, index2, 3) += aantalBotsingen
                    Hmag(vlak - 1)(index1, index2, 4) += afgelegdeWeg
                    Hmag(vlak - 1)(index1, index2, 5) += totaleVerstrooiingshoek
                    Hmag(vlak - 1)(index1, index2, 6) += reisTijd

                    'Launch-hit matrix counting
                    magnetron.vlakkenlijst(vlak - 1).launchHitCells.IncreaseAt(launchCell, hitCell, 1)
                End If

                'Individual Particle data storage
                If magnetron.vlakkenlijst(vlak - 1).saveIndividualParticleData Then
                    Dim VasteData() As Double = _
                        {deeltjeNr, startpos_x, startpos_y, startpos_z, pos_x, pos_y, pos_z, pos_a, pos_b, pos_c, _
                         n_x, n_y, n_z, nvec_a, nvec_b, nvec_c, E_lab, ksi, aantalBotsingen, afgelegdeWeg, totaleVerstrooiingshoek, reisTijd}
                    magnetron.vlakkenlijst(vlak - 1).particleData.Add(VasteData)
                End If
            Case 3

                ' Recovers the hit detector from the group position saved in grenzen.
                Nrdet = groepen(NrGroep)(OpNrDetInGroep)

                If detectoren(Nrdet - 1).vlakkenlijst(vlak - 1).opslaanDepositie Then
                    Hdet(Nrdet - 1)(vlak - 1)(index1, index2, 0) += 1
                    Hdet(Nrdet - 1)(vlak - 1)(index1, index2, 1) += E_lab
                    Hdet(Nrdet - 1)(vlak - 1)(index1, index2, 2) += ksi
                    Hdet(Nrdet - 1)(vlak - 1)(index1, index2, 3) += aantalBotsingen
                    Hdet(Nrdet - 1)(vlak - 1)(index1, index2, 4) += afgelegdeWeg
                    Hdet(Nrdet - 1)(vlak - 1)(index1, index2, 5) += totaleVerstrooiingshoek
                    Hdet(Nrdet - 1)(vlak - 1)(index1, index2, 6) += reisTijd
                End If

                ' Surface 8 is the sensor disc, the last surface built in Maak_Detector.
                If vlak = 8 Then 'Deeltje raakt de sensor
                    ' deeltjesDetector counts hits per detector and per zoneNr; both are 1-based
                    ' here.
                    deeltjesDetector(Nrdet - 1, zoneNr - 1) += 1

                    detectorData(Nrdet - 1, 0) += 1
                    detectorData(Nrdet - 1, 1) += E_lab
                    detectorData(Nrdet - 1, 2) += ksi
                    detectorData(Nrdet - 1, 3) += aantalBotsingen
                    detectorData(Nrdet - 1, 4) += afgelegdeWeg
                    detectorData(Nrdet - 1, 5) += totaleVerstrooiingshoek
                    detectorData(Nrdet - 1, 6) += reisTijd

                    If detectorSaveInd Then 'Een detector kan zijn data data van elk deeltje opslaan
                        ' Per-particle record in three parts: vertrekDatadeeltje; then the local
                        ' hit point, E_lab and local direction; then deeltjeNr and the path
                        ' statistics.
                        Dim EindData(2)() As Double

                        EindData(0) = vertrekDatadeeltje
                        EindData(1) = New Double() {pos_a, pos_b, pos_c, E_lab, nvec_a, nvec_b, nvec_c}
                        EindData(2) = New Double() {deeltjeNr, aantalBotsingen, afgelegdeWeg, totaleVerstrooiingshoek, reisTijd}


                        ' Storage is per group position, not per detector number. Each buffer
                        ' grows by 100000 entries when the next index would pass its end.
                        If index_dGD(OpNrDetInGroep) > UBound(deeltjesGroepData(OpNrDetInGroep)) Then
                            ReDim Preserve deeltjesGroepData(OpNrDetInGroep)(UBound(deeltjesGroepData(OpNrDetInGroep)) + 100000)
                        End If

                        deeltjesGroepData(OpNrDetInGroep)(index_dGD(OpNrDetInGroep)) = EindData
                        index_dGD(OpNrDetInGroep) = index_dGD(OpNrDetInGroep) + 1
                    End If
                End If 'vlak 8: het sensorvlak is geraakt
            Case Else
                ' Handles extra object doelwit - 4, surface vlak - 1; the cell indices again come
                ' from that surface's geraakt.
                If extraVoorwerpen(doelwit - 4).vlakkenlijst(vlak - 1).opslaanDepositie Then
                    Hextra(doelwit - 4)(vlak - 1)(index1, index2, 0) += 1
                    Hextra(doelwit - 4)(vlak - 1)(index1, index2, 1) += E_lab
                    Hextra(doelwit - 4)(vlak - 1)(index1, index2, 2) += ksi
                    Hextra(doelwit - 4)(vlak - 1)(index1, index2, 3) += aantalBotsingen
                    Hextra(doelwit - 4)(vlak - 1)(index1, index2, 4) += afgelegdeWeg
                    Hextra(doelwit - 4)(vlak - 1)(index1, index2, 5) += totaleVerstrooiingshoek
                    Hextra(doelwit - 4)(vlak - 1)(index1, index2, 6) += reisTijd

                    extraVoorwerpen(doelwit - 4).vlakkenlijst(vlak - 1).launchHitCells.IncreaseAt(launchCell, hitCell, 1)
                End If

                'Individual Particle data storage
                If extraVoorwerpen(doelwit - 4).vlakkenlijst(vlak - 1).saveIndividualParticleData Then
                    Dim VasteData() As Double = _
                        {deeltjeNr, startpos_x, startpos_y, startpos_z, pos_x, pos_y, pos_z, pos_a, pos_b, pos_c, _
                         n_x, n_y, n_z, nvec_a, nvec_b, nvec_c, E_lab, ksi, aantalBotsingen, afgelegdeWeg, totaleVerstrooiingshoek, reisTijd}
                    extraVoorwerpen(doelwit - 4).vlakkenlijst(vlak - 1).particleData.Add(VasteData)
                End If

        End Select

' Target of the GoTo taken for NaN or infinite values.
Slot:
    End Sub


    ''' <summary>
    ''' Builds the voorwerpParameters of a detector around its own origin. It is a box of
    ''' half-widths delta_x, delta_y and delta_z whose front face at local z = -delta_z has a round
    ''' hole. A cone narrows from that hole to the sensor disc. Only the sensor uses saveDep and the
    ''' Nx_det by Ny_det grid; the other surfaces get False and zero counts.
    ''' </summary>
    Function Maak_Detector(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal phi As Double, ByVal theta As Double, ByVal psi As Double, _
                   ByVal delta_x As Double, ByVal delta_y As Double, ByVal delta_z As Double, _
                   ByVal delta_rho1 As Double, ByVal delta_rho2 As Double, ByVal delta_h As Double, _
                   ByVal saveDep As Boolean, ByVal Nx_det As Integer, ByVal Ny_det As Integer, ByVal saveindividual As Boolean) As voorwerpParameters

        Dim det As New voorwerpParameters()
        det.x = x : det.y = y : det.z = z
        det.phi = phi : det.theta = theta : det.psi = psi
        det.heeftMaxaf = True
        ' The bounding-sphere radius is the half-diagonal of the box; half-widths 1, 2 and 2, for
        ' example, give MaxAf = 3. This lets voorWerp.Geraakt reject far particles before testing
        ' surfaces.
        det.MaxAf = Math.Sqrt(delta_x ^ 2 + delta_y ^ 2 + delta_z ^ 2)

        ' Surface order fixes vlak numbers 1..8: the x- and x+ sides, the y- and y+ sides, the
        ' entrance face, the back face, the cone and the sensor disc. The entrance face is a
        ' rectangle with a hole of radius delta_rho2 and half-angle 180, the whole circle. The
        ' cone runs from radius delta_rho2 at the entrance to delta_rho1 at depth delta_h.
        ' initialisatieConfiguratie relies on index 4 and depositieData on vlak 8.
        ReDim det.vlakkenPar(7)
        'x negatief vlak
        det.vlakkenPar(0) = New oppervlakparameters(vlaktype.planepiece, _
                                                      New Double() {-delta_x, 0, 0}, New Double() {-delta_x, delta_y, 0}, New Double() {-delta_x, 0, -delta_z}, _
                                                      New Double() {1, 0, delta_y, delta_z, 0, 0}, False, 0, 0, saveindividual)

        'x positief vlak
        det.vlakkenPar(1) = New oppervlakparameters(vlaktype.planepiece, _
                                                      New Double() {delta_x, 0, 0}, New Double() {delta_x, delta_y, 0}, New Double() {delta_x, 0, delta_z}, _
                                                      New Double() {1, 0, delta_y, delta_z, 0, 0}, False, 0, 0, saveindividual)
        'y negatief vlak
        det.vlakkenPar(2) = New oppervlakparameters(vlaktype.planepiece, _
                                                      New Double() {0, -delta_y, 0}, New Double() {delta_x, -delta_y, 0}, New Double() {0, -delta_y, delta_z}, _
                                                      New Double() {1, 0, delta_x, delta_z, 0, 0}, False, 0, 0, saveindividual)
        'y positief vlak
        det.vlakkenPar(3) = New oppervlakparameters(vlaktype.planepiece, _
                                                      New Double() {0, delta_y, 0}, New Double() {delta_x, delta_y, 0}, New Double() {0, delta_y, -delta_z}, _
                                                      New Double() {1, 0, delta_x, delta_z, 0, 0}, False, 0, 0, saveindividual)
        'inkomend vlak met opening, z = -delta_z
        det.vlakkenPar(4) = New oppervlakparameters(vlaktype.planepiece, _
                                                      New Double() {0, 0, -delta_z}, New Double() {delta_x, 0, -delta_z}, New Double() {0, -delta_y, -delta_z}, _
                                                      New Double() {1, 2, delta_x, delta_y, delta_rho2, 180}, False, 0, 0, saveindividual)
        'achterste vlak, z = delta_z
        det.vlakkenPar(5) = New oppervlakparameters(vlaktype.planepiece, _
                                                      New Double() {0, 0, delta_z}, New Double() {delta_x, 0, delta_z}, New Double() {0, delta_y, delta_z}, _
                                                      New Double() {1, 0, delta_x, delta_y, 0, 0}, False, 0, 0, saveindividual)
        'conisch stukje
        det.vlakkenPar(6) = New oppervlakparameters(vlaktype.conepiece, _
                                                      New Double() {0, 0, -delta_z + delta_h}, New Double() {0, 0, -delta_z}, New Double() {delta_rho2, 0, -delta_z}, _
                                                      New Double() {delta_rho1, 180}, False, 0, 0, saveindividual)

        'Detectie vlak
        det.vlakkenPar(7) = New oppervlakparameters(vlaktype.planepiece, _
                                                      New Double() {0, 0, -delta_z + delta_h}, New Double() {delta_rho1, 0, -delta_z + delta_h}, New Double() {0, delta_rho1, -delta_z + delta_h}, _
                                                      New Double() {2, 0, delta_rho1, 180, 0, 0}, saveDep, Nx_det, Ny_det, saveindividual)

        Return det
    End Function

    ''' <summary>
    ''' Returns the rotation matrix Rz(phi) . Ry(theta) . Rz(psi) for angles in radians; its columns
    ''' are the images of the x, y and z axes. For example phi = pi / 2 and theta = psi = 0 map x to
    ''' (0, 1, 0) and y to (-1, 0, 0).
    ''' </summary>
    Function Maak_T(ByVal phi As Double, ByVal theta As Double, ByVal psi As Double) As Double(,)

        Dim T_1(2, 2), T_2(2, 2), T_3(2, 2) As Double

        T_1(0, 0) = Math.Cos(phi) : T_1(0, 1) = -Math.Sin(phi) : T_1(0, 2) = 0
        T_1(1, 0) = Math.Sin(phi) : T_1(1, 1) = Math.Cos(phi) : T_1(1, 2) = 0
        T_1(2, 0) = 0 : T_1(2, 1) = 0 : T_1(2, 2) = 1

        T_2(0, 0) = Math.Cos(theta) : T_2(0, 1) = 0 : T_2(0, 2) = Math.Sin(theta)
        T_2(1, 0) = 0 : T_2(1, 1) = 1 : T_2(1, 2) = 0
        T_2(2, 0) = -Math.Sin(theta) : T_2(2, 1) = 0 : T_2(2, 2) = Math.Cos(theta)

        T_3(0, 0) = Math.Cos(psi) : T_3(0, 1) = -Math.Sin(psi) : T_3(0, 2) = 0
        T_3(1, 0) = Math.Sin(psi) : T_3(1, 1) = Math.Cos(psi) : T_3(1, 2) = 0
        T_3(2, 0) = 0 : T_3(2, 1) = 0 : T_3(2, 2) = 1

        Maak_T = dot(T_1, dot(T_2, T_3))
    End Function

    ''' <summary>
    ''' Plain 3 by 3 matrix product A . B; both arguments must be indexed 0..2 in each dimension.
    ''' </summary>
    Function dot(ByVal A(,) As Double, ByVal B(,) As Double) As Double(,)
        Dim result(2, 2) As Double
        For i = 0 To 2
            For j = 0 To 2
                result(i, j) = A(i, 0) * B(0, j) + A(i, 1) * B(1, j) + A(i, 2) * B(2, j)
            Next j
        Next i
        dot = result
    End Function

    ''' <summary>
    ''' Cross product u x v of two 3-vectors. vlakstuk uses a x b, and the curved pieces use c x a,
    ''' to complete a right-handed axis set.
    ''' </summary>
    Function cross(ByVal u() As Double, ByVal v() As Double) As Double()
        Dim result(2) As Double
        result(0) = u(1) * v(2) - u(2) * v(1)
        result(1) = -u(0) * v(2) + u(2) * v(0)
        result(2) = u(0) * v(1) - u(1) * v(0)
        cross = result
    End Function

    ''' <summary>
    ''' An object made of several oppervlak surfaces that share one origin (x, y, z) and one
    ''' rotation. Geraakt tests every surface against the current step s and reports the nearest one
    ''' through vlak.
    ''' </summary>
    Class voorWerp
        Protected Naam As String
        Protected x, y, z As Double
        ''' <summary>
        ''' a, b and c are the object's rotated unit axes, the columns of the matrix from Maak_T.
        ''' </summary>
        Protected a(), b(), c() As Double
        Protected heeftMaxAf As Boolean
        ''' <summary>
        ''' Radius of a sphere around the origin that is meant to contain every surface; it is used
        ''' only when heeftMaxAf is set.
        ''' </summary>
        Protected maxAf As Double
        Protected vlakken() As oppervlak
        Protected Nvlakken As Integer

        ReadOnly Property name() As String
            Get
                Return Naam
            End Get
        End Property
        ReadOnly Property x0() As Double ' x coördinaat van de voorwerp-oorsprong
            Get
                Return x
            End Get
        End Property
        ReadOnly Property y0() As Double
            Get
                Return y
            End Get
        End Property
        ReadOnly Property z0() As Double
            Get
                Return z
            End Get
        End Property
        ''' <summary>
        ''' Returns copies, so callers cannot change the object's axes through them.
        ''' </summary>
        ReadOnly Property ua() As Double()
            Get
                Return New Double() {a(0), a(1), a(2)}
            End Get
        End Property
        ReadOnly Property ub() As Double()
            Get
                Return New Double() {b(0), b(1), b(2)}
            End Get
        End Property
        ReadOnly Property uc() As Double()
            Get
                Return New Double() {c(0), c(1), c(2)}
            End Get
        End Property
        ReadOnly Property vlakkenlijst() As oppervlak()
            Get
                Return vlakken
            End Get
        End Property

        Sub New()
            ReDim a(2), b(2), c(2)
        End Sub

        ''' <summary>
        ''' Angles are in degrees. Each surface is first built in the object's own frame from its
        ''' parameters, then rotated about the world origin and translated by (x, y, z). Rotating
        ''' after the translation would swing the surface about the wrong point.
        ''' </summary>
        Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal phi As Double, ByVal theta As Double, ByVal psi As Double, ByVal vlakpar() As oppervlakparameters, ByVal heeftMaxAf As Boolean, ByVal maxAf As Double)
            ReDim a(2), b(2), c(2)
            Me.x = x : Me.y = y : Me.z = z
            Dim T(,) As Double
            T = Maak_T(phi / 180.0 * Math.PI, theta / 180.0 * Math.PI, psi / 180.0 * Math.PI)
            For i = 0 To 2
                Me.a(i) = T(i, 0) : Me.b(i) = T(i, 1) : Me.c(i) = T(i, 2)
            Next i
            ' Nvlakken fixes the range of vlak numbers Geraakt can report, 1 to Nvlakken.
            Nvlakken = vlakpar.Length
            ReDim vlakken(Nvlakken - 1)
            For i = 0 To Nvlakken - 1
                Dim soortvlak As vlaktype
                Dim r1(), r2(), r3(), param() As Double
                Dim saveDep As Boolean
                Dim N1_vlak, N2_vlak As Integer
                Dim saveIndividualParticleData As Boolean
                soortvlak = vlakpar(i).soortvlak : r1 = vlakpar(i).r1 : r2 = vlakpar(i).r2 : r3 = vlakpar(i).r3 : param = vlakpar(i).param
                saveDep = vlakpar(i).opslaanDepositie : N1_vlak = vlakpar(i).N1 : N2_vlak = vlakpar(i).N2
                saveIndividualParticleData = vlakpar(i).saveIndividualParticleData
                Select Case soortvlak
                    Case vlaktype.planepiece
                        ' For a plane piece, param holds type1, type2 and four size values. The
                        ' cone takes its small radius and half-angle, the cylinder its half-angle
                        ' and the sphere its two half-angles.
                        vlakken(i) = New vlakstuk(r1, r2, r3, CInt(param(0)), CInt(param(1)), param(2), param(3), param(4), param(5), saveDep, N1_vlak, N2_vlak, saveIndividualParticleData)
                    Case vlaktype.conepiece
                        vlakken(i) = New kegelstuk(r1, r2, r3, param(0), param(1), saveDep, N1_vlak, N2_vlak, saveIndividualParticleData)
                    Case vlaktype.cylinderpiece
                        vlakken(i) = New cilinderstuk(r1, r2, r3, param(0), saveDep, N1_vlak, N2_vlak, saveIndividualParticleData)
                    Case vlaktype.spherepiece
                        vlakken(i) = New sfeerstuk(r1, r2, r3, param(0), param(1), saveDep, N1_vlak, N2_vlak, saveIndividualParticleData)
                    Case Else
                End Select
                vlakken(i).Name = vlakpar(i).name
            Next i
            'Vlakken roteren
            For i = 0 To Nvlakken - 1
                ' roteer turns both the surface axes and the surface origin, so an offset surface
                ' lands on its rotated offset before the common shift.
                vlakken(i).roteer(T)
                vlakken(i).verplaats(x, y, z)
            Next i
            Me.heeftMaxAf = heeftMaxAf : Me.maxAf = maxAf
        End Sub

        Sub New(ByVal vP As voorwerpParameters)
            MyClass.New(vP.x, vP.y, vP.z, vP.phi, vP.theta, vP.psi, vP.vlakkenPar, vP.heeftMaxaf, vP.MaxAf)
            Naam = vP.naam
        End Sub
        ''' <summary>
        ''' Returns True when some surface is met within the current step s. Each successful surface
        ''' test lowers s and sets vlak, so after the loop vlak is the 1-based number of the nearest
        ''' surface. The bounding-sphere test skips all surface work for particles that cannot reach
        ''' the object in this step.
        ''' </summary>
        Public Overridable Function Geraakt() As Boolean
            Dim resultaat As Boolean = False
            Dim rr_x As Double 'vector van positie met positie tot doelwit-oorsprong
            Dim rr_y As Double
            Dim rr_z As Double
            If heeftMaxAf Then
                Dim rr2, aa, bb, cc, disc As Double
                rr_x = pos_x - x
                rr_y = pos_y - y
                rr_z = pos_z - z
                rr2 = rr_x * rr_x + rr_y * rr_y + rr_z * rr_z
                ' A particle farther from the origin than maxAf + s cannot reach the sphere; for
                ' example maxAf = 5, s = 2 and distance 8 give 64 > 49.
                If rr2 > (maxAf + s) * (maxAf + s) Then
                    resultaat = False
                    Exit Function
                ElseIf rr2 > maxAf * maxAf Then 'Enkel uitzonderlijk, sluit een binnengaan niet uit
                    ' Outside the sphere but possibly within reach, this solves |r + t n|^2 =
                    ' maxAf^2 and requires a root between 0 and s. A particle already inside the
                    ' sphere skips this test.
                    aa = 1
                    bb = 2 * (rr_x * n_x + rr_y * n_y + rr_z * n_z)
                    cc = rr2 - maxAf * maxAf
                    disc = bb * bb - 4 * aa * cc
                    If disc < 0 Then 'Geen doellijn
                        resultaat = False
                        Exit Function
                    Else
                        Dim t1, t2 As Double
                        t1 = (-bb + Math.Sqrt(disc)) / (2 * aa)
                        t2 = (-bb - Math.Sqrt(disc)) / (2 * aa)
                        If (t1 > 0 And t1 < s) Or (t2 > 0 And t2 < s) Then
                            'De omhullende sfeer wordt binnen de afgelegde weg bereikt
                        Else
                            resultaat = False
                            Exit Function
                        End If
                    End If
                End If
            End If
            ' Every surface is tested even after a hit, because a later one can be nearer.
            For i = 0 To Nvlakken - 1 'Controle van alle grensvlakken
                If vlakken(i).geraakt() Then 'Er is een vlak geraakt
                    vlak = i + 1
                    resultaat = True
                End If
            Next i
            Return resultaat
        End Function
        ''' <summary>
        ''' Shifts the object origin and every surface by the same vector without changing any axes.
        ''' </summary>
        Sub verplaats(ByVal xver As Double, ByVal yver As Double, ByVal zver As Double)
            x += xver
            y += yver
            z += zver
            For i = 0 To Nvlakken - 1
                vlakken(i).verplaats(xver, yver, zver)
            Next i
        End Sub

    End Class

    ''' <summary>
    ''' Base for surfaces with an origin (x, y, z) and unit axes a, b, c. Subclasses implement
    ''' geraakt (ray test against the shared step s), binnen (point test) and the maps between their
    ''' two surface coordinates and world positions and directions.
    ''' </summary>
    MustInherit Class oppervlak
        Protected x, y, z As Double
        Protected a(), b(), c() As Double ' a,b,c eenheidsvectoren door de oorsprong, die samen het draaistelsel vormen
        Protected SaveDep As Boolean
        Protected N1, N2 As Integer
        Public Property saveIndividualParticleData As Boolean '****Individual Particle Data
        ''' <summary>
        ''' Per-particle rows appended by depositieData when saveIndividualParticleData is set.
        ''' </summary>
        Friend particleData As List(Of Double())
        Friend indexParticle As Integer
        Public MustOverride Function geraakt() As Boolean
        'Waarden die verschillende functies gebruiken
        Protected rs_a, rs_b, rs_c As Double
        ''' <summary>
        ''' Scratch values shared between methods: rs_a..rs_c is the latest crossing point and
        ''' n_a..n_c the flight direction, both in local axes.
        ''' </summary>
        Protected n_a, n_b, n_c As Double
        Public MustOverride Function binnen(ByVal x_s As Double, ByVal y_s As Double, ByVal z_s As Double) As Boolean
        ''' <summary>
        ''' Convert each of the two surface coordinates to a second form and back; the pair of forms
        ''' differs per subclass.
        ''' </summary>
        Public MustOverride Function s2u(ByVal s As Double) As Double
        Public MustOverride Function t2v(ByVal t As Double) As Double
        Public MustOverride Function u2s(ByVal u As Double) As Double
        Public MustOverride Function v2t(ByVal v As Double) As Double
        ''' <summary>
        ''' Returns the world position for two surface coordinates.
        ''' </summary>
        Public MustOverride Function positieUit_st(ByVal t As Double, ByVal s As Double) As Double()
        ''' <summary>
        ''' Turns a direction v, given in the surface's local frame at coordinates (t, s), into
        ''' world components.
        ''' </summary>
        Public MustOverride Function richtingUit_stw(ByVal t As Double, ByVal s As Double, ByRef v() As Double) As Double()
        Public MustOverride Function naarstring() As String
        ''' <summary>
        ''' Counts per pair of launch cell and hit cell, incremented by depositieData.
        ''' </summary>
        Friend launchHitCells As SparseMatrix '****Launchcell-Hitcell Matrix
        Private _Name As String
        ReadOnly Property x0() As Double ' x coördinaat van de oorsprong van het oppervlak
            Get
                Return x
            End Get
        End Property
        ReadOnly Property y0() As Double
            Get
                Return y
            End Get
        End Property
        ReadOnly Property z0() As Double
            Get
                Return z
            End Get
        End Property
        ReadOnly Property ua() As Double()
            Get
                Return New Double() {a(0), a(1), a(2)}
            End Get
        End Property
        ReadOnly Property ub() As Double()
            Get
                Return New Double() {b(0), b(1), b(2)}
            End Get
        End Property
        ReadOnly Property uc() As Double()
            Get
                Return New Double() {c(0), c(1), c(2)}
            End Get
        End Property
        ReadOnly Property opslaanDepositie() As Boolean
            Get
                Return SaveDep
            End Get
        End Property
        ReadOnly Property N_1() As Integer
            Get
                Return N1
            End Get
        End Property

        ReadOnly Property N_2() As Integer
            Get
                Return N2
            End Get
        End Property

        Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property


        ''' <summary>
        ''' The default frame puts the origin at the world origin and the axes along x, y and z.
        ''' </summary>
        Sub New()
            x = 0 : y = 0 : z = 0
            a = New Double() {1, 0, 0}
            b = New Double() {0, 1, 0}
            c = New Double() {0, 0, 1}
            particleData = New List(Of Double())
            indexParticle = 0
        End Sub

        ''' <summary>
        ''' Multiplies each axis and the origin by T; T must be a rotation for the axes to stay
        ''' orthonormal.
        ''' </summary>
        Sub roteer(ByVal T(,) As Double)
            'Neemt een draaimatrix en roteert het voorwerp rond de oorsprong
            Dim ax(2), ay(2), az(2) As Double
            Dim x2, y2, z2 As Double
            For i = 0 To 2
                ax(i) = T(i, 0) * a(0) + T(i, 1) * a(1) + T(i, 2) * a(2)
                ay(i) = T(i, 0) * b(0) + T(i, 1) * b(1) + T(i, 2) * b(2)
                az(i) = T(i, 0) * c(0) + T(i, 1) * c(1) + T(i, 2) * c(2)
            Next i
            a = ax : b = ay : c = az
            'Oorsprong (x,y,z) roteren naar (x2,y2,z2)
            x2 = T(0, 0) * x + T(0, 1) * y + T(0, 2) * z
            y2 = T(1, 0) * x + T(1, 1) * y + T(1, 2) * z
            z2 = T(2, 0) * x + T(2, 1) * y + T(2, 2) * z
            x = x2 : y = y2 : z = z2
        End Sub

        Sub verplaats(ByVal xver As Double, ByVal yver As Double, ByVal zver As Double)
            'Verplaatst het voorwerp met (xver,yver,zver)
            x += xver : y += yver : z += zver
        End Sub

        ''' <summary>
        ''' World position of the local point (r_a, r_b, r_c): the origin plus the weighted axes.
        ''' </summary>
        Function positieUit_abc(ByVal r_a As Double, ByVal r_b As Double, ByVal r_c As Double) As Double()
            'resultaat is de positie van het punt met coördinaten (r_a,r_b,r_c) in het assenstelsel van het oppervlak

            Dim s(2) As Double
            s(0) = x + r_a * a(0) + r_b * b(0) + r_c * c(0)
            s(1) = y + r_a * a(1) + r_b * b(1) + r_c * c(1)
            s(2) = z + r_a * a(2) + r_b * b(2) + r_c * c(2)
            Return s
        End Function

        ''' <summary>
        ''' Same weighting as positieUit_abc but without the origin, as needed for directions.
        ''' </summary>
        Function richtingUit_abc(ByVal v_a As Double, ByVal v_b As Double, ByVal v_c As Double) As Double()
            'Resultaat : w=v_a *a +v_b*b +v_c*c

            Dim w(2) As Double
            w(0) = v_a * a(0) + v_b * b(0) + v_c * c(0)
            w(1) = v_a * a(1) + v_b * b(1) + v_c * c(1)
            w(2) = v_a * a(2) + v_b * b(2) + v_c * c(2)
            Return w
        End Function

        ''' <summary>
        ''' Cell of a launch point; a surface without an override puts every launch in cell 0.
        ''' </summary>
        Overridable Function CalcLaunchCell(ByVal a_co As Double, ByVal b_co As Double, ByVal c_co As Double) As Integer
            Return 0
        End Function

    End Class

    ''' <summary>
    ''' A flat piece in the plane through its origin, normal to c. Its outline is set by type1 (0
    ''' unbounded, 1 rectangle, 2 disc sector), with an optional hole set by type2 (1 rectangle, 2
    ''' disc sector). A particle crossing the hole does not hit the piece.
    ''' </summary>
    Class vlakstuk
        Inherits oppervlak

        Private type1 As Integer
        Private type2 As Integer

        Private delta_a1 As Double
        Private delta_b1 As Double
        Private delta_rho1 As Double
        Private theta_schijf1 As Double
        Private costheta_schijf1 As Double
        Private sintheta_schijf1 As Double

        Private delta_a2 As Double
        Private delta_b2 As Double
        Private delta_rho2 As Double
        Private theta_schijf2 As Double
        Private costheta_schijf2 As Double
        Private sintheta_schijf2 As Double

        ''' <summary>
        ''' r1 becomes the origin, the unit vector from r1 to r2 the a axis and from r1 to r3 the b
        ''' axis. p1 and p2 size the outline and p3 and p4 the hole: half-widths for rectangles, or
        ''' radius plus half-angle in degrees for discs.
        ''' </summary>
        Sub New(ByVal r1() As Double, ByVal r2() As Double, ByVal r3() As Double, ByVal type1 As Integer, ByVal type2 As Integer, _
                ByVal p1 As Double, ByVal p2 As Double, ByVal p3 As Double, ByVal p4 As Double, ByVal saveDep As Boolean, N1 As Integer, N2 As Integer, _
                 ByVal saveIndividual As Boolean)
            'r1 is de coördinaat van de punt die als oorsprong kan worden opgevat.
            'Vector r1r2 bepaalt de richting van de a-as
            'r1r3 bepaalt de richting van de b-as.
            x = r1(0) : y = r1(1) : z = r1(2)

            Dim lengte_r1r2, lengte_r1r3 As Double
            lengte_r1r2 = Math.Sqrt((r2(0) - r1(0)) ^ 2 + (r2(1) - r1(1)) ^ 2 + (r2(2) - r1(2)) ^ 2)
            lengte_r1r3 = Math.Sqrt((r3(0) - r1(0)) ^ 2 + (r3(1) - r1(1)) ^ 2 + (r3(2) - r1(2)) ^ 2)
            a = New Double() {(r2(0) - r1(0)) / lengte_r1r2, (r2(1) - r1(1)) / lengte_r1r2, (r2(2) - r1(2)) / lengte_r1r2}
            b = New Double() {(r3(0) - r1(0)) / lengte_r1r3, (r3(1) - r1(1)) / lengte_r1r3, (r3(2) - r1(2)) / lengte_r1r3}
            ' c is a unit normal only when r1r2 and r1r3 are perpendicular, as in every plane that
            ' Maak_Detector builds.
            c = cross(a, b)

            Me.type1 = type1
            Me.type2 = type2

            ' A type other than 1 or 2 leaves the corresponding sizes at 0.
            Select Case type1
                Case 1
                    delta_a1 = p1
                    delta_b1 = p2
                Case 2
                    delta_rho1 = p1
                    theta_schijf1 = p2 / 180 * Math.PI
                    costheta_schijf1 = Math.Cos(p2 / 180 * Math.PI)
                    sintheta_schijf1 = Math.Sin(p2 / 180 * Math.PI)
            End Select

            Select Case type2
                Case 1
                    delta_a2 = p3
                    delta_b2 = p4
                Case 2
                    delta_rho2 = p3
                    theta_schijf2 = p4 / 180 * Math.PI
                    costheta_schijf2 = Math.Cos(p4 / 180 * Math.PI)
                    sintheta_schijf2 = Math.Sin(p4 / 180 * Math.PI)
            End Select

            Me.saveDep = saveDep
            Me.N1 = N1
            Me.N2 = N2
            Me.saveIndividualParticleData = saveIndividual
            launchHitCells = New SparseMatrix()
        End Sub


        ''' <summary>
        ''' Returns True when the straight path meets this piece within the current s. On a hit it
        ''' lowers s to that distance and sets ksi to |n_c|, the cosine against the normal, plus the
        ''' local hit point and direction. When saveDep is set it also sets index1, index2 and
        ''' hitCell.
        ''' </summary>
        Public Overrides Function geraakt() As Boolean
            Dim resultaat As Boolean = False
            Dim rr_a, rr_b, rr_c As Double 'positie relatief tegenover de oorsprong van het vlakstuk
            rr_a = pos_x - x : rr_b = pos_y - y : rr_c = pos_z - z

            n_c = n_x * c(0) + n_y * c(1) + n_z * c(2)
            ' Distance along the direction to the plane: minus the signed height above it divided
            ' by the normal component. A direction parallel to the plane makes this infinite or
            ' NaN, which fails the range test below.
            Dim s_para As Double = (rr_a * c(0) + rr_b * c(1) + rr_c * c(2)) / -n_c
            'eens de afstand tot het vlak bekend is, wordt nagegaan of het snijpunt binnen de grenzen van het vlakstuk ligt.
            If s_para > 0 AndAlso s_para < s Then
                n_a = n_x * a(0) + n_y * a(1) + n_z * a(2)
                n_b = n_x * b(0) + n_y * b(1) + n_z * b(2)
                ' rs_c comes out near 0 here, while rs_a and rs_b are the in-plane coordinates of
                ' the crossing.
                rs_c = rr_a * c(0) + rr_b * c(1) + rr_c * c(2) + s_para * n_c
                rs_a = rr_a * a(0) + rr_b * a(1) + rr_c * a(2) + s_para * n_a
                rs_b = rr_a * b(0) + rr_b * b(1) + rr_c * b(2) + s_para * n_b

                ' The hole is tested before the outline, so a crossing inside it never counts as a
                ' hit even if the outline contains it.
                Select Case type2 'controleren buiten vlakstuk uitsparing
                    Case 1 'rechthoek
                        If (Math.Abs(rs_a) < delta_a2 AndAlso Math.Abs(rs_b) < delta_b2) Then
                            'punt ligt binnen de uitsparing
                            Return False 'deeltje raakt uitsparing
                        End If
                    Case 2 'cirkel
                        If rs_a * rs_a + rs_b * rs_b < delta_rho2 * delta_rho2 Then 'binnen de straal
                            Return False
                        End If

                        ' A point is inside a sector of half-angle theta around the a axis when
                        ' rs_a sin theta > |rs_b| cos theta. For example, theta = 90 degrees keeps
                        ' rs_a > 0, a half disc, and 180 degrees keeps the whole disc.
                        If rs_a * sintheta_schijf2 < Math.Abs(rs_b) * costheta_schijf2 Then 'buiten de sector
                            Return False
                        End If
                End Select

                Select Case type1
                    Case 0
                        s = s_para
                        ksi = Math.Abs(n_c)
                        pos_a = rs_a : pos_b = rs_b : pos_c = rs_c
                        nvec_a = n_a : nvec_b = n_b : nvec_c = n_c
                        resultaat = True
                    Case 1
                        If (Math.Abs(rs_a) < delta_a1 And Math.Abs(rs_b) < delta_b1) Then
                            'het binnengaande deeltje raakt het vlakstuk
                            s = s_para
                            ksi = Math.Abs(n_c)
                            pos_a = rs_a : pos_b = rs_b : pos_c = rs_c
                            nvec_a = n_a : nvec_b = n_b : nvec_c = n_c
                            If saveDep Then
                                ' Cells split the rectangle -delta_a1..delta_a1 into N1 columns;
                                ' for example delta_a1 = 2, N1 = 4 and rs_a = 0.5 give floor(2.5 /
                                ' 4 * 4) = 2. hitCell = index2 * N1 + index1.
                                index1 = CInt(Math.Floor((pos_a + delta_a1) / (2 * delta_a1) * N1))
                                index2 = CInt(Math.Floor((pos_b + delta_b1) / (2 * delta_b1) * N2))
                                hitCell = index2 * N1 + index1
                            End If

                            resultaat = True
                        End If
                    Case 2
                        If rs_a * rs_a + rs_b * rs_b < delta_rho1 * delta_rho1 Then 'binnen de straal
                            If rs_a * sintheta_schijf1 > Math.Abs(rs_b) * costheta_schijf1 Then 'binnen de sector
                                s = s_para
                                ksi = Math.Abs(n_c)
                                pos_a = rs_a : pos_b = rs_b : pos_c = rs_c
                                nvec_a = n_a : nvec_b = n_b : nvec_c = n_c
                                If saveDep Then
                                    ' A disc is binned on the square grid around it, so the corner
                                    ' cells never receive hits.
                                    index1 = CInt(Math.Floor((pos_a + delta_rho1) / (2 * delta_rho1) * N1))
                                    index2 = CInt(Math.Floor((pos_b + delta_rho1) / (2 * delta_rho1) * N2))
                                    hitCell = index2 * N1 + index1

                                End If
                                resultaat = True
                            End If
                        End If
                    Case Else
                End Select
            End If


            Return resultaat
        End Function
        ''' <summary>
        ''' True when the point lies strictly on the positive c side and its projection is inside
        ''' the outline and outside the hole, using the same checks as geraakt; a point exactly on
        ''' the plane counts as outside.
        ''' </summary>
        Public Overrides Function binnen(ByVal x_s As Double, ByVal y_s As Double, ByVal z_s As Double) As Boolean
            Dim resultaat As Boolean = False
            Dim r_a, r_b, r_c As Double

            'Een punt ligt binnen als het aan de positieve kant van het vlak ligt (c-richting)
            'en de projectie op het vlak binnen de grenzen van het vlakstuk valt.
            r_a = x_s - x : r_b = y_s - y : r_c = z_s - z
            If r_a * c(0) + r_b * c(1) + r_c * c(2) <= 0 Then
                resultaat = False

            Else
                Dim rs_a, rs_b As Double
                rs_a = r_a * a(0) + r_b * a(1) + r_c * a(2)
                rs_b = r_a * b(0) + r_b * b(1) + r_c * b(2)

                Select Case type2 'controleren buiten vlakstuk uitsparing
                    Case 1 'rechthoek
                        If (Math.Abs(rs_a) < delta_a2 AndAlso Math.Abs(rs_b) < delta_b2) Then
                            Return False 'punt ligt binnen de uitsparing
                        End If
                    Case 2 'cirkel
                        If rs_a * rs_a + rs_b * rs_b < delta_rho2 * delta_rho2 Then 'binnen de straal
                            Return False
                        End If

                        If rs_a * sintheta_schijf2 < Math.Abs(rs_b) * costheta_schijf2 Then 'buiten de sector
                            Return False
                        End If
                End Select

                Select Case type1
                    Case 0
                        resultaat = True
                    Case 1
                        resultaat = Math.Abs(rs_a) < delta_a1 AndAlso Math.Abs(rs_b) < delta_b1
                    Case 2
                        resultaat = rs_a * rs_a + rs_b * rs_b < delta_rho1 * delta_rho1 AndAlso rs_a * sintheta_schijf1 > Math.Abs(rs_b) * costheta_schijf1
                    Case Else
                End Select
            End If

            Return resultaat
        End Function
        ''' <summary>
        ''' For a plane, both surface coordinates are the in-plane coordinates themselves, so all
        ''' four conversions are identities.
        ''' </summary>
        Public Overrides Function s2u(ByVal r_a As Double) As Double
            Return r_a
        End Function
        Public Overrides Function t2v(ByVal r_b As Double) As Double
            Return r_b
        End Function
        Public Overrides Function u2s(ByVal r_a As Double) As Double
            Return r_a
        End Function
        Public Overrides Function v2t(ByVal r_b As Double) As Double
            Return r_b
        End Function
        ''' <summary>
        ''' Returns the local point (r_a, r_b, 0) in world coordinates.
        ''' </summary>
        Public Overrides Function positieUit_st(ByVal r_a As Double, ByVal r_b As Double) As Double()
            Dim r_c As Double = 0
            Dim s() As Double = positieUit_abc(r_a, r_b, r_c)
            Return s
        End Function
        ''' <summary>
        ''' v is already given in (a, b, c) components with v(2) along the normal, so the position
        ''' arguments are not needed.
        ''' </summary>
        Public Overrides Function richtingUit_stw(ByVal r_a As Double, ByVal r_b As Double, ByRef v() As Double) As Double()
            Dim w() As Double = richtingUit_abc(v(0), v(1), v(2))
            Return w
        End Function
        ''' <summary>
        ''' Text form: the type name, the origin and the three axes, each on its own line. Then one
        ''' line with type1, type2, the outline pair and the hole pair (angles in radians). Last
        ''' comes 1 N1 N2 when saveDep is set, or 0 otherwise.
        ''' </summary>
        Public Overrides Function naarstring() As String
            Dim s, delim As String : delim = " "
            s = String.Empty

            s = s & "planepiece" & vbCrLf : s = s & x & delim & y & delim & z & vbCrLf
            s = s & a(0) & delim & a(1) & delim & a(2) & vbCrLf
            s = s & b(0) & delim & b(1) & delim & b(2) & vbCrLf
            s = s & c(0) & delim & c(1) & delim & c(2) & vbCrLf
            s = s & type1 & delim & type2 & delim
            Select Case type1
                Case 0
                    s = s & "0" & delim & "0" & delim
                Case 1
                    s = s & delta_a1 & delim & delta_b1 & delim
                Case 2
                    s = s & delta_rho1 & delim & theta_schijf1 & delim
                Case Else
            End Select

            Select Case type2
                Case 0
                    s = s & "0" & delim & "0" & vbCrLf
                Case 1
                    s = s & delta_a2 & delim & delta_b2 & vbCrLf
                Case 2
                    s = s & delta_rho2 & delim & theta_schijf2 & vbCrLf
                Case Else
            End Select

            If SaveDep Then
                s = s & 1 & delim & N1 & delim & N2 & vbCrLf
            Else
                s = s & 0 & vbCrLf
            End If

            Return s
        End Function

        ''' <summary>
        ''' Applies the same cell formula as the hit binning in geraakt to a launch point in local
        ''' coordinates; type 0 yields cell 0.
        ''' </summary>
        Public Overrides Function CalcLaunchCell(ByVal a_co As Double, ByVal b_co As Double, ByVal c_co As Double) As Integer
            Dim index1, index2 As Integer

            Select Case type1
                Case 1  'rechthoek
                    index1 = CInt(Math.Floor((a_co + delta_a1) / (2 * delta_a1) * N1))
                    index2 = CInt(Math.Floor((b_co + delta_b1) / (2 * delta_b1) * N2))

                Case 2  'cirkel
                    index1 = CInt(Math.Floor((a_co + delta_rho1) / (2 * delta_rho1) * N1))
                    index2 = CInt(Math.Floor((b_co + delta_rho1) / (2 * delta_rho1) * N2))

                Case Else

            End Select
            Return index2 * N1 + index1
        End Function


    End Class

    ''' <summary>
    ''' Part of a cone surface with its apex at the origin and its axis along c. It lies between
    ''' axial distances h1 and h2 and within half-angle theta_kegel around the a axis.
    ''' </summary>
    Class kegelstuk
        Inherits oppervlak

        Private tanalpha As Double
        Private h1 As Double
        Private h2 As Double

        Private theta_kegel As Double
        Private costheta_kegel As Double

        Sub New(ByVal r1() As Double, ByVal r2() As Double, ByVal r3() As Double, ByVal delta_rho1 As Double, ByVal delta_theta As Double,
                ByVal saveDep As Boolean, N1 As Integer, N2 As Integer, ByVal saveIndividual As Boolean)
            'r1 ligt op de as aan de kleine opening, r2 op de as aan de grote opening.
            'r2r3 bepaalt de straal aan de grote opening en de richting van de a-as.
            Dim lengte_r1r2, lengte_r2r3 As Double
            lengte_r1r2 = Math.Sqrt((r2(0) - r1(0)) ^ 2 + (r2(1) - r1(1)) ^ 2 + (r2(2) - r1(2)) ^ 2)
            lengte_r2r3 = Math.Sqrt((r3(0) - r2(0)) ^ 2 + (r3(1) - r2(1)) ^ 2 + (r3(2) - r2(2)) ^ 2)
            ' c points from r1 toward the wide end at r2, and a points toward r3 on the wide rim;
            ' b = c x a then completes the frame.
            c = New Double() {(r2(0) - r1(0)) / lengte_r1r2, (r2(1) - r1(1)) / lengte_r1r2, (r2(2) - r1(2)) / lengte_r1r2}
            a = New Double() {(r3(0) - r2(0)) / lengte_r2r3, (r3(1) - r2(1)) / lengte_r2r3, (r3(2) - r2(2)) / lengte_r2r3}
            b = cross(c, a)

            ' The cone slope comes from the two radii and the axis length; for example small
            ' radius 1, large radius 3 and length 4 give tanalpha = 0.5, h1 = 2 and h2 = 6.
            tanalpha = (lengte_r2r3 - delta_rho1) / lengte_r1r2
            h1 = delta_rho1 / tanalpha
            h2 = lengte_r2r3 / tanalpha
            ' The origin moves back to the apex, h1 before r1 along c, so every point on the
            ' surface satisfies sqrt(a^2 + b^2) = c tanalpha.
            x = r1(0) - h1 * c(0)
            y = r1(1) - h1 * c(1)
            z = r1(2) - h1 * c(2)

            theta_kegel = delta_theta / 180 * Math.PI
            costheta_kegel = Math.Cos(delta_theta / 180 * Math.PI)
            MyBase.SaveDep = saveDep
            MyBase.N1 = N1
            MyBase.N2 = N2
            saveIndividualParticleData = saveIndividual
            launchHitCells = New SparseMatrix()

        End Sub
        ''' <summary>
        ''' Returns True when the path meets the cone between h1 and h2, inside the angular sector,
        ''' within the current s. On a hit it lowers s and sets ksi, the local hit point and
        ''' direction, and the cell indices when saveDep is set.
        ''' </summary>
        Public Overrides Function geraakt() As Boolean

            Dim resultaat As Boolean = False 'Functievariabele
            Dim tan2 As Double = tanalpha * tanalpha
            Dim aa, bb, cc, discriminantt As Double
            Dim s1, s2 As Double

            Dim r_x As Double = pos_x - x
            Dim r_y As Double = pos_y - y
            Dim r_z As Double = pos_z - z
            'positie in het assenstelsel van de kegel
            Dim r_a As Double = r_x * a(0) + r_y * a(1) + r_z * a(2)
            Dim r_b As Double = r_x * b(0) + r_y * b(1) + r_z * b(2)
            Dim r_c As Double = r_x * c(0) + r_y * c(1) + r_z * c(2)
            n_a = n_x * a(0) + n_y * a(1) + n_z * a(2)
            n_b = n_x * b(0) + n_y * b(1) + n_z * b(2)
            n_c = n_x * c(0) + n_y * c(1) + n_z * c(2)

            ' Substituting r + t n into a^2 + b^2 = c^2 tan^2 alpha gives this quadratic. Both
            ' roots are tried, and the second wins if it is also valid and closer.
            aa = n_a * n_a + n_b * n_b - n_c * n_c * tan2
            bb = 2 * (n_a * r_a + n_b * r_b - n_c * r_c * tan2)
            cc = r_a * r_a + r_b * r_b - r_c * r_c * tan2
            discriminantt = bb * bb - 4 * aa * cc 'Discriminant van de tweedegraadsvergelijking

            If discriminantt >= 0 Then 'Vlak geraakt
                Dim wortel As Double = Math.Sqrt(discriminantt)
                s1 = (-bb + wortel) / (2 * aa)
                s2 = (-bb - wortel) / (2 * aa)
                If s1 > 0 AndAlso s1 < s Then
                    rs_c = r_c + s1 * n_c
                    ' The quadratic also describes the mirror cone behind the apex; requiring h1 <
                    ' c < h2 keeps only the real piece.
                    If rs_c > h1 AndAlso rs_c < h2 Then
                        rs_a = r_a + s1 * n_a
                        rs_b = r_b + s1 * n_b
                        ' rs_c tanalpha is the cone radius at that height, so this is the sector
                        ' test around the a axis.
                        If rs_a > rs_c * tanalpha * costheta_kegel Then
                            '-------------------------------
                            s = s1
                            ' The cone normal is proportional to (a, b, -c tan^2 alpha), whose
                            ' length on the surface is c tanalpha sqrt(1 + tan^2 alpha). ksi is
                            ' therefore the absolute cosine between the direction and the normal.
                            ksi = Math.Abs((-rs_a * n_a - rs_b * n_b + tan2 * rs_c * n_c) / (tanalpha * rs_c * Math.Sqrt(1 + tan2)))
                            resultaat = True
                            pos_a = rs_a : pos_b = rs_b : pos_c = rs_c
                            nvec_a = n_a : nvec_b = n_b : nvec_c = n_c
                            '-------------------------------
                        End If
                    End If
                End If
                If s2 > 0 AndAlso s2 < s Then
                    rs_c = r_c + s2 * n_c
                    If rs_c > h1 AndAlso rs_c < h2 Then
                        rs_a = r_a + s2 * n_a
                        rs_b = r_b + s2 * n_b
                        If rs_a > rs_c * tanalpha * costheta_kegel Then
                            '-------------------------------
                            s = s2
                            ksi = Math.Abs((-rs_a * n_a - rs_b * n_b + tan2 * rs_c * n_c) / (tanalpha * rs_c * Math.Sqrt(1 + tan2)))
                            resultaat = True
                            pos_a = rs_a : pos_b = rs_b : pos_c = rs_c
                            nvec_a = n_a : nvec_b = n_b : nvec_c = n_c
                            '-------------------------------
                        End If
                    End If
                End If

            End If
            If resultaat And SaveDep Then
                ' Angle bins span -theta_kegel..theta_kegel. Axial bins are equal steps in c^2
                ' between h1^2 and h2^2, which gives cells of equal area, because the surface area
                ' from the apex grows with c^2.
                index1 = CInt(Math.Floor((Math.Atan2(pos_b, pos_a) + theta_kegel) / (2 * theta_kegel) * N1))
                ' For example h1 = 2, h2 = 6, N2 = 4 and pos_c = 4 give (16 - 4) / (36 - 4) * 4 =
                ' 1.5, so index2 = 1.
                index2 = CInt(Math.Floor((pos_c * pos_c - h1 * h1) / (h2 * h2 - h1 * h1) * N2))
                hitCell = index2 * N1 + index1
            End If

            Return resultaat
        End Function
        ''' <summary>
        ''' A point is inside when its axial distance lies between h1 and h2, its distance from the
        ''' axis is under c tanalpha and it lies in the angular sector.
        ''' </summary>
        Public Overrides Function binnen(ByVal x_s As Double, ByVal y_s As Double, ByVal z_s As Double) As Boolean
            Dim resultaat As Boolean
            Dim delta_d, delta_y0, delta_z0 As Double 'Relatieve positie van het punt tot de figuuroorsprong
            delta_d = x_s - x : delta_y0 = y_s - y : delta_z0 = z_s - z
            Dim delta_a, delta_b, delta_c As Double 'Coördinaten in het assenstelsel van de kegel
            delta_a = delta_d * a(0) + delta_y0 * a(1) + delta_z0 * a(2)
            delta_b = delta_d * b(0) + delta_y0 * b(1) + delta_z0 * b(2)
            delta_c = delta_d * c(0) + delta_y0 * c(1) + delta_z0 * c(2)
            'afstand tot de as
            Dim delta_r As Double = Math.Sqrt(delta_a * delta_a + delta_b * delta_b)
            If delta_c > h1 AndAlso delta_c < h2 AndAlso delta_r < delta_c * tanalpha AndAlso delta_a > delta_r * costheta_kegel Then
                resultaat = True
            Else
                resultaat = False
            End If

            Return resultaat
        End Function
        ''' <summary>
        ''' s2u converts degrees to radians, t2v squares the axial distance in line with the c^2
        ''' binning, and v2t takes the root.
        ''' </summary>
        Public Overrides Function s2u(ByVal theta As Double) As Double
            Dim ksi As Double = theta / 180 * Math.PI
            s2u = ksi
        End Function
        Public Overrides Function t2v(ByVal r_c As Double) As Double
            Dim v As Double = r_c * r_c
            Return v
        End Function
        Public Overrides Function u2s(ByVal theta As Double) As Double
            Dim s As Double = theta
            Return s
        End Function
        Public Overrides Function v2t(ByVal r_c2 As Double) As Double
            Dim t As Double = Math.Sqrt(r_c2)
            Return t
        End Function
        ''' <summary>
        ''' Point on the cone at angle theta from the a axis and axial distance r_c.
        ''' </summary>
        Public Overrides Function positieUit_st(ByVal theta As Double, ByVal r_c As Double) As Double()
            Dim r_a As Double = r_c * tanalpha * Math.Cos(theta)
            Dim r_b As Double = r_c * tanalpha * Math.Sin(theta)
            Dim s() As Double = positieUit_abc(r_a, r_b, r_c)
            Return s
        End Function
        ''' <summary>
        ''' Local components: v(0) runs along the circle, v(1) along the slant line away from the
        ''' apex and v(2) along the outward normal, with alpha the half-opening angle.
        ''' </summary>
        Public Overrides Function richtingUit_stw(ByVal theta As Double, ByVal r_c As Double, ByRef v() As Double) As Double()
            Dim alpha As Double = Math.Atan(tanalpha)
            Dim w_a As Double = -Math.Sin(theta) * v(0) + Math.Sin(alpha) * Math.Cos(theta) * v(1) + Math.Cos(alpha) * Math.Cos(theta) * v(2)
            Dim w_b As Double = Math.Cos(theta) * v(0) + Math.Sin(alpha) * Math.Sin(theta) * v(1) + Math.Cos(alpha) * Math.Sin(theta) * v(2)
            Dim w_c As Double = Math.Cos(alpha) * v(1) - Math.Sin(alpha) * v(2)
            Dim w() As Double = richtingUit_abc(w_a, w_b, w_c)
            Return w
        End Function
        Public Overrides Function naarstring() As String
            Dim s, delim As String : delim = " "
            s = String.Empty

            s = s & "conepiece" & vbCrLf : s = s & x & delim & y & delim & z & vbCrLf
            s = s & a(0) & delim & a(1) & delim & a(2) & vbCrLf
            s = s & b(0) & delim & b(1) & delim & b(2) & vbCrLf
            s = s & c(0) & delim & c(1) & delim & c(2) & vbCrLf
            ' Writes the cone constants tanalpha, h1 and h2, and theta_kegel in radians.
            s = s & tanalpha & delim & h1 & delim & h2 & delim & theta_kegel & vbCrLf

            If SaveDep Then
                s = s & 1 & delim & N1 & delim & N2 & vbCrLf
            Else
                s = s & 0 & vbCrLf
            End If

            Return s
        End Function
    End Class

    ''' <summary>
    ''' Part of a cylinder wall of radius rho_cil along c, from the origin to lengte_cil, limited to
    ''' half-angle theta_cil around the a axis.
    ''' </summary>
    Class cilinderstuk
        Inherits oppervlak

        Private rho_cil As Double
        Private lengte_cil As Double
        Private costheta_cil As Double
        Private theta_cil As Double

        Sub New(ByVal r1() As Double, ByVal r2() As Double, ByVal r3() As Double, ByVal delta_theta As Double, _
                ByVal saveDep As Boolean, N1 As Integer, N2 As Integer, ByVal saveIndividual As Boolean)
            'r1 ligt op de as aan het begin van de cylinder, r2 op de as aan het einde.
            'r1r3 bepaalt de straal en de richting van de a-as.
            x = r1(0) : y = r1(1) : z = r1(2)

            ' r1 and r2 on the axis give the length and c, and r3 gives the radius and a, so r1r3
            ' must be perpendicular to the axis.
            lengte_cil = Math.Sqrt((r2(0) - r1(0)) ^ 2 + (r2(1) - r1(1)) ^ 2 + (r2(2) - r1(2)) ^ 2) '----------------lengte cylinder
            rho_cil = Math.Sqrt((r3(0) - r1(0)) ^ 2 + (r3(1) - r1(1)) ^ 2 + (r3(2) - r1(2)) ^ 2) '---------------straal cylinder
            c = New Double() {(r2(0) - r1(0)) / lengte_cil, (r2(1) - r1(1)) / lengte_cil, (r2(2) - r1(2)) / lengte_cil}
            a = New Double() {(r3(0) - r1(0)) / rho_cil, (r3(1) - r1(1)) / rho_cil, (r3(2) - r1(2)) / rho_cil}
            b = cross(c, a)
            theta_cil = delta_theta / 180 * Math.PI ' in radialen
            costheta_cil = Math.Cos(delta_theta / 180 * Math.PI) '-----------------hoek van cylinder
            MyBase.SaveDep = saveDep
            MyBase.N1 = N1
            MyBase.N2 = N2
            saveIndividualParticleData = saveIndividual
            launchHitCells = New SparseMatrix()

        End Sub

        Public ReadOnly Property straal() As Double
            Get
                Return rho_cil
            End Get
        End Property

        Public ReadOnly Property lengte() As Double
            Get
                Return lengte_cil
            End Get
        End Property

        Public ReadOnly Property delta_theta() As Double
            Get
                Return theta_cil
            End Get
        End Property

        ''' <summary>
        ''' Same contract as the other geraakt overrides: a hit within s lowers s and sets ksi, the
        ''' local point and direction, and the cell indices when saveDep is set.
        ''' </summary>
        Public Overrides Function geraakt() As Boolean
            Dim resultaat As Boolean = False 'Functievariabele
            Dim aa, bb, cc, discriminantt As Double
            Dim s1, s2 As Double

            Dim r_x As Double = pos_x - x
            Dim r_y As Double = pos_y - y
            Dim r_z As Double = pos_z - z
            'positie in het assenstelsel van de cylinder
            Dim r_a As Double = r_x * a(0) + r_y * a(1) + r_z * a(2)
            Dim r_b As Double = r_x * b(0) + r_y * b(1) + r_z * b(2)
            Dim r_c As Double = r_x * c(0) + r_y * c(1) + r_z * c(2)

            n_a = n_x * a(0) + n_y * a(1) + n_z * a(2)
            n_b = n_x * b(0) + n_y * b(1) + n_z * b(2)
            n_c = n_x * c(0) + n_y * c(1) + n_z * c(2)


            ' Only the components across the axis enter. A path parallel to the axis gives aa = bb
            ' = 0 and NaN roots, so it never hits.
            aa = n_a * n_a + n_b * n_b
            bb = 2 * (r_a * n_a + r_b * n_b)
            cc = r_a * r_a + r_b * r_b - rho_cil * rho_cil
            discriminantt = bb * bb - 4 * aa * cc
            If discriminantt >= 0 Then 'Vlak geraakt
                Dim wortel As Double = Math.Sqrt(discriminantt)
                s1 = (-bb + wortel) / (2 * aa)
                s2 = (-bb - wortel) / (2 * aa)
                If s1 > 0 AndAlso s1 < s Then
                    rs_c = r_c + s1 * n_c
                    rs_a = r_a + s1 * n_a
                    rs_b = r_b + s1 * n_b
                    ' At the crossing, both the axial range and the angular sector rs_a > rho cos
                    ' theta must hold.
                    If rs_c > 0 AndAlso rs_c < lengte_cil AndAlso rs_a > (rho_cil * costheta_cil) Then
                        '-------------------------------
                        s = s1
                        ' The outward normal is (rs_a, rs_b, 0) / rho_cil, so ksi is the absolute
                        ' cosine against it.
                        ksi = Math.Abs((n_a * rs_a + n_b * rs_b) / rho_cil)
                        resultaat = True
                        pos_a = rs_a : pos_b = rs_b : pos_c = rs_c
                        nvec_a = n_a : nvec_b = n_b : nvec_c = n_c
                        '-------------------------------
                    End If
                End If
                If s2 > 0 AndAlso s2 < s Then
                    rs_c = r_c + s2 * n_c
                    rs_a = r_a + s2 * n_a
                    rs_b = r_b + s2 * n_b
                    If rs_c > 0 AndAlso rs_c < lengte_cil AndAlso rs_a > (rho_cil * costheta_cil) Then
                        '-------------------------------
                        s = s2
                        ksi = Math.Abs((n_a * rs_a + n_b * rs_b) / rho_cil)
                        resultaat = True
                        pos_a = rs_a : pos_b = rs_b : pos_c = rs_c
                        nvec_a = n_a : nvec_b = n_b : nvec_c = n_c
                        '-------------------------------
                    End If
                End If
            End If

            If (resultaat And SaveDep) Then
                ' For example theta_cil = pi / 2, N1 = 4 and a hit on the a axis give floor((0 +
                ' pi/2) / pi * 4) = 2. index2 splits the length into N2 equal bands.
                index1 = CInt(Math.Floor((Math.Atan2(pos_b, pos_a) + theta_cil) / (2 * theta_cil) * N1))
                index2 = CInt(Math.Floor(pos_c / lengte_cil * N2))
                hitCell = index2 * N1 + index1
            End If
            Return resultaat
        End Function
        ''' <summary>
        ''' A point is inside when it lies within the length, within the radius and within the
        ''' angular sector.
        ''' </summary>
        Public Overrides Function binnen(ByVal x_s As Double, ByVal y_s As Double, ByVal z_s As Double) As Boolean
            Dim resultaat As Boolean
            Dim delta_d, delta_y0, delta_z0 As Double 'Relatieve positie van het punt tot de figuuroorsprong
            delta_d = x_s - x : delta_y0 = y_s - y : delta_z0 = z_s - z
            Dim delta_a, delta_b, delta_c As Double 'Coördinaten in het assenstelsel van de cylinder
            delta_a = delta_d * a(0) + delta_y0 * a(1) + delta_z0 * a(2)
            delta_b = delta_d * b(0) + delta_y0 * b(1) + delta_z0 * b(2)
            delta_c = delta_d * c(0) + delta_y0 * c(1) + delta_z0 * c(2)
            'afstand tot de as
            Dim delta_r = Math.Sqrt(delta_a * delta_a + delta_b * delta_b)

            If delta_c > 0 AndAlso delta_c < lengte_cil AndAlso delta_r < rho_cil AndAlso delta_a > delta_r * costheta_cil Then
                resultaat = True
            Else
                resultaat = False
            End If

            Return resultaat
        End Function
        ''' <summary>
        ''' Angles convert from degrees to radians, while the axial coordinate is used as is.
        ''' </summary>
        Public Overrides Function s2u(ByVal theta As Double) As Double
            Dim ksi As Double = theta / 180 * Math.PI
            s2u = ksi
        End Function
        Public Overrides Function t2v(ByVal r_c As Double) As Double
            Return r_c
        End Function
        Public Overrides Function u2s(ByVal theta As Double) As Double
            Dim s As Double = theta
            Return s
        End Function
        Public Overrides Function v2t(ByVal r_c As Double) As Double
            Return r_c
        End Function
        ''' <summary>
        ''' Point on the wall at angle theta from the a axis and axial distance r_c.
        ''' </summary>
        Public Overrides Function positieUit_st(ByVal theta As Double, ByVal r_c As Double) As Double()
            Dim r_a As Double = rho_cil * Math.Cos(theta)
            Dim r_b As Double = rho_cil * Math.Sin(theta)
            Dim s() As Double = positieUit_abc(r_a, r_b, r_c)
            Return s
        End Function
        ''' <summary>
        ''' Local components: v(0) runs along the circle, v(1) along the axis and v(2) along the
        ''' outward normal.
        ''' </summary>
        Public Overrides Function richtingUit_stw(ByVal theta As Double, ByVal r_c As Double, ByRef v() As Double) As Double()
            Dim w_a As Double = -Math.Sin(theta) * v(0) + Math.Cos(theta) * v(2)
            Dim w_b As Double = Math.Cos(theta) * v(0) + Math.Sin(theta) * v(2)
            Dim w_c As Double = v(1)
            Dim w() As Double = richtingUit_abc(w_a, w_b, w_c)
            Return w
        End Function
        Public Overrides Function naarstring() As String
            Dim s, delim As String : delim = " "
            s = String.Empty

            s = s & "cylinderpiece" & vbCrLf : s = s & x & delim & y & delim & z & vbCrLf
            s = s & a(0) & delim & a(1) & delim & a(2) & vbCrLf
            s = s & b(0) & delim & b(1) & delim & b(2) & vbCrLf
            s = s & c(0) & delim & c(1) & delim & c(2) & vbCrLf
            s = s & rho_cil & delim & lengte_cil & delim & theta_cil & vbCrLf

            If SaveDep Then
                s = s & 1 & delim & N1 & delim & N2 & vbCrLf
            Else
                s = s & 0 & vbCrLf
            End If

            Return s
        End Function

        ''' <summary>
        ''' Launch cells use the same angle and length split as the hit cells in geraakt.
        ''' </summary>
        Public Overrides Function CalcLaunchCell(ByVal a_co As Double, ByVal b_co As Double, ByVal c_co As Double) As Integer
            Dim index1, index2 As Integer
            index1 = CInt(Math.Floor((Math.Atan2(b_co, a_co) + theta_cil) / (2 * theta_cil) * N1))
            index2 = CInt(Math.Floor(c_co / lengte_cil * N2))
            Return index2 * N1 + index1
        End Function

    End Class

    ''' <summary>
    ''' Part of a sphere of radius R centred on the origin. It keeps the region where the polar
    ''' angle from c is at most theta_sfeer and the azimuth from a is within phi_sfeer.
    ''' </summary>
    Class sfeerstuk
        Inherits oppervlak

        Private R As Double 'straal van de sfeer
        Private theta_sfeer As Double
        Private costheta_sfeer As Double
        Private cosphi_sfeer As Double
        Private sinphi_sfeer As Double
        Private phi_sfeer As Double
        Sub New(ByVal r1() As Double, ByVal r2() As Double, ByVal r3() As Double, ByVal delta_theta As Double, ByVal delta_phi As Double, _
                ByVal saveDep As Boolean, N1 As Integer, N2 As Integer, ByVal saveIndividual As Boolean)
            'r1 is het centrum van de sfeer. r1r2 bepaalt de straal en de c-as, r1r3 de richting van de a-as
            Dim lengte_r1r3 As Double
            x = r1(0) : y = r1(1) : z = r1(2)
            ' r1 is the centre and |r1r2| the radius, whose direction gives c; r1r3 gives a and
            ' must be perpendicular to c.
            R = Math.Sqrt((r2(0) - r1(0)) ^ 2 + (r2(1) - r1(1)) ^ 2 + (r2(2) - r1(2)) ^ 2)
            lengte_r1r3 = Math.Sqrt((r3(0) - r1(0)) ^ 2 + (r3(1) - r1(1)) ^ 2 + (r3(2) - r1(2)) ^ 2)
            c = New Double() {(r2(0) - r1(0)) / R, (r2(1) - r1(1)) / R, (r2(2) - r1(2)) / R}
            a = New Double() {(r3(0) - r1(0)) / lengte_r1r3, (r3(1) - r1(1)) / lengte_r1r3, (r3(2) - r1(2)) / lengte_r1r3}
            b = cross(c, a)
            theta_sfeer = delta_theta / 180 * Math.PI
            costheta_sfeer = Math.Cos(delta_theta / 180 * Math.PI)
            phi_sfeer = delta_phi / 180 * Math.PI
            cosphi_sfeer = Math.Cos(delta_phi / 180 * Math.PI)
            sinphi_sfeer = Math.Sin(delta_phi / 180 * Math.PI)
            MyBase.SaveDep = saveDep
            MyBase.N1 = N1
            MyBase.N2 = N2
            saveIndividualParticleData = saveIndividual
            launchHitCells = New SparseMatrix()

        End Sub
        ''' <summary>
        ''' Same contract as the other geraakt overrides: a hit within s lowers s and sets ksi, the
        ''' local point and direction, and the cell indices when saveDep is set.
        ''' </summary>
        Public Overrides Function geraakt() As Boolean
            Dim resultaat As Boolean = False 'Functievariabele
            'Relatieve positie van het punt tot de figuuroorsprong.
            Dim r_x As Double = pos_x - x
            Dim r_y As Double = pos_y - y
            Dim r_z As Double = pos_z - z
            'positie in het assenstelsel van de sfeer
            Dim r_a As Double = r_x * a(0) + r_y * a(1) + r_z * a(2)
            Dim r_b As Double = r_x * b(0) + r_y * b(1) + r_z * b(2)
            Dim r_c As Double = r_x * c(0) + r_y * c(1) + r_z * c(2)
            Dim s1, s2 As Double
            Dim aa, bb, cc, discriminantt As Double

            n_a = n_x * a(0) + n_y * a(1) + n_z * a(2)
            n_b = n_x * b(0) + n_y * b(1) + n_z * b(2)
            n_c = n_x * c(0) + n_y * c(1) + n_z * c(2)

            ' aa = 1 holds because the local direction is a unit vector.
            aa = 1
            bb = 2 * (r_a * n_a + r_b * n_b + r_c * n_c)
            cc = r_a * r_a + r_b * r_b + r_c * r_c - R * R
            discriminantt = bb * bb - 4 * aa * cc

            If discriminantt >= 0 Then
                Dim wortel As Double = Math.Sqrt(discriminantt)
                s1 = (-bb + wortel) / (2 * aa)
                s2 = (-bb - wortel) / (2 * aa)
                If s1 > 0 AndAlso s1 < s Then
                    rs_c = r_c + s1 * n_c
                    ' Cap test: rs_c >= R cos theta means a polar angle of at most theta.
                    If rs_c >= R * costheta_sfeer Then
                        rs_a = r_a + s1 * n_a
                        rs_b = r_b + s1 * n_b
                        If rs_a * sinphi_sfeer > Math.Abs(rs_b) * cosphi_sfeer Then
                            '-------------------------------
                            s = s1
                            ' On a sphere the outward normal is the hit point divided by R, so ksi
                            ' = |r . n| / R.
                            ksi = Math.Abs(rs_a * n_a + rs_b * n_b + rs_c * n_c) / R
                            resultaat = True
                            pos_a = rs_a : pos_b = rs_b : pos_c = rs_c
                            nvec_a = n_a : nvec_b = n_b : nvec_c = n_c
                            '-------------------------------
                        End If
                    End If
                End If
                If s2 > 0 AndAlso s2 < s Then
                    rs_c = r_c + s2 * n_c
                    If rs_c >= R * costheta_sfeer Then
                        rs_a = r_a + s2 * n_a
                        rs_b = r_b + s2 * n_b
                        If rs_a * sinphi_sfeer > Math.Abs(rs_b) * cosphi_sfeer Then
                            '-------------------------------
                            s = s2
                            ksi = Math.Abs(rs_a * n_a + rs_b * n_b + rs_c * n_c) / R
                            resultaat = True
                            pos_a = rs_a : pos_b = rs_b : pos_c = rs_c
                            nvec_a = n_a : nvec_b = n_b : nvec_c = n_c
                            '-------------------------------
                        End If
                    End If
                End If

            End If
            If (resultaat And SaveDep) Then
                ' Polar bins are equal steps in height along c from R cos theta to R, which gives
                ' bands of equal area on a sphere. For example R = 2, theta = 60 degrees, N1 = 4
                ' and pos_c = 1.5 give floor(0.5 / 1 * 4) = 2.
                index1 = CInt(Math.Floor((pos_c - R * costheta_sfeer) / (R - R * costheta_sfeer) * N1))
                index2 = CInt(Math.Floor((Math.Atan2(pos_b, pos_a) + phi_sfeer) / (2 * phi_sfeer) * N2))
                hitCell = index2 * N1 + index1
            End If
            Return resultaat
        End Function
        ''' <summary>
        ''' A point is inside when it is closer than R to the centre and within both the polar and
        ''' the azimuthal limits.
        ''' </summary>
        Public Overrides Function binnen(ByVal x_s As Double, ByVal y_s As Double, ByVal z_s As Double) As Boolean
            Dim resultaat As Boolean
            Dim delta_d, delta_y0, delta_z0 As Double 'Relatieve positie van het punt tot de figuuroorsprong
            delta_d = x_s - x : delta_y0 = y_s - y : delta_z0 = z_s - z

            Dim delta_a, delta_b, delta_c As Double 'Coördinaten in het assenstelsel van de sfeer
            delta_a = delta_d * a(0) + delta_y0 * a(1) + delta_z0 * a(2)
            delta_b = delta_d * b(0) + delta_y0 * b(1) + delta_z0 * b(2)
            delta_c = delta_d * c(0) + delta_y0 * c(1) + delta_z0 * c(2)
            'afstand tot het centrum
            Dim det = Math.Sqrt(delta_a * delta_a + delta_b * delta_b + delta_c * delta_c)

            If det < R AndAlso delta_c > det * costheta_sfeer AndAlso delta_a * sinphi_sfeer > Math.Abs(delta_b) * cosphi_sfeer Then
                resultaat = True
            Else
                resultaat = False
            End If

            Return resultaat
        End Function
        ''' <summary>
        ''' The first coordinate maps to cos(theta), and u2s maps back with Acos; the second
        ''' coordinate only converts degrees to radians.
        ''' </summary>
        Public Overrides Function s2u(ByVal theta As Double) As Double
            Return Math.Cos(theta / 180 * Math.PI)
        End Function
        Public Overrides Function t2v(ByVal phi As Double) As Double
            Return phi / 180 * Math.PI
        End Function
        Public Overrides Function u2s(ByVal ksi As Double) As Double
            Return Math.Acos(ksi)
        End Function
        Public Overrides Function v2t(ByVal phi As Double) As Double
            Return phi
        End Function
        ''' <summary>
        ''' Spherical position with polar angle theta from c and azimuth phi from a.
        ''' </summary>
        Public Overrides Function positieUit_st(ByVal theta As Double, ByVal phi As Double) As Double()
            Dim r_a As Double = R * Math.Sin(theta) * Math.Cos(phi)
            Dim r_b As Double = R * Math.Sin(theta) * Math.Sin(phi)
            Dim r_c As Double = R * Math.Cos(theta)
            Dim s() As Double = positieUit_abc(r_a, r_b, r_c)
            Return s
        End Function
        ''' <summary>
        ''' Local components: v(0) runs along increasing theta, v(1) along increasing phi and v(2)
        ''' along the outward radius.
        ''' </summary>
        Public Overrides Function richtingUit_stw(ByVal theta As Double, ByVal phi As Double, ByRef v As Double()) As Double()
            Dim w_a As Double = Math.Cos(theta) * Math.Cos(phi) * v(0) - Math.Sin(phi) * v(1) + Math.Sin(theta) * Math.Cos(phi) * v(2)
            Dim w_b As Double = Math.Cos(theta) * Math.Sin(phi) * v(0) + Math.Cos(phi) * v(1) + Math.Sin(theta) * Math.Sin(phi) * v(2)
            Dim w_c As Double = -Math.Sin(theta) * v(0) + Math.Cos(theta) * v(2)
            Dim w() As Double = richtingUit_abc(w_a, w_b, w_c)
            Return w
        End Function
        Public Overrides Function naarstring() As String
            Dim s, delim As String : delim = " "
            s = String.Empty

            s = s & "spherepiece" & vbCrLf : s = s & x & delim & y & delim & z & vbCrLf
            s = s & a(0) & delim & a(1) & delim & a(2) & vbCrLf
            s = s & b(0) & delim & b(1) & delim & b(2) & vbCrLf
            s = s & c(0) & delim & c(1) & delim & c(2) & vbCrLf
            ' Writes the sphere constants R, then theta_sfeer and phi_sfeer in radians.
            s = s & R & delim & theta_sfeer & delim & phi_sfeer & vbCrLf

            If SaveDep Then
                s = s & 1 & delim & N1 & delim & N2 & vbCrLf
            Else
                s = s & 0 & vbCrLf
            End If

            Return s
        End Function
    End Class


End Module
End Namespace
