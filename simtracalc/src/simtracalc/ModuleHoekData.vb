Namespace simtracalc
Module ModuleHoekData
    Friend hoekData As Boolean
    Friend StraalSfeerMax As Double
    Friend N_Sfeer As Integer 'aantal sferen waarover gemiddeld wordt
    Private N_ksi As Integer 'aantal vakjes langs de sferehoek [-180deg, 180deg]
    Private N_bots_max As Integer 'aantal botsingen die nagekeken worden
    Friend f_wand_NRksi(,,) As Integer 'f_wand(n,r,ksi) = #botsingen op r meet wanden (voor de n-de botsing)
    Friend f_trans_NRksi(,,) As Integer 'f_trans(n,r,ksi) = #botsingen op r meet bottoms, die na een wandbotsing plaatsvinden 
    Friend crossed() As Boolean

    '-------------------------------------------------------------------------
    Sub initialisatieHoekData()
        '-------------------------------------------------------------------------
        N_Sfeer = 100
        N_ksi = 1000
        N_bots_max = 100

        ReDim f_wand_NRksi(N_bots_max, N_Sfeer - 1, N_ksi)
        ReDim f_trans_NRksi(N_bots_max, N_Sfeer - 1, N_ksi)
    End Sub

    '--------------------------------------------------------
    Sub updateHoekData(ByVal s As Double)
        '--------------------------------------------------------
        Dim dx As Double = pos_x - magnetronPar.x
        Dim dy As Double = pos_y - magnetronPar.y
        Dim dz As Double = pos_z - magnetronPar.z
        Dim xs As Double = dx + s * n_x
        Dim ys As Double = dy + s * n_y
        Dim zs As Double = dz + s * n_z
        Dim inprod As Double = dx * n_x + dy * n_y + dz * n_z

        Dim r0 As Double = Math.Sqrt(dx * dx + dy * dy + dz * dz)
        Dim rs As Double = Math.Sqrt(xs * xs + ys * ys + zs * zs)
        ' Closest distance of the line to the source, assuming n is a unit vector; Max keeps
        ' rounding from giving a negative root.
        Dim rh As Double = Math.Sqrt(Math.Max(r0 * r0 - inprod * inprod, 0)) 'straal in het vlak loodrecht op de voortgang
        ' Shell index is floor(r/StraalSfeerMax*N_Sfeer), capped at N_Sfeer for points beyond the
        ' outer sphere; e.g. r = 0.234*StraalSfeerMax gives 23.
        Dim straal_sfeer0 As Integer = Math.Min(Math.Floor(r0 / StraalSfeerMax * N_Sfeer), N_Sfeer)
        Dim straal_sfeers As Integer = Math.Min(Math.Floor(rs / StraalSfeerMax * N_Sfeer), N_Sfeer)
        Dim straal_sfeerh As Integer = Math.Min(Math.Floor(rh / StraalSfeerMax * N_Sfeer), N_Sfeer)

        Dim sfeer_index() As Integer = geefschillen(straal_sfeer0, straal_sfeers, straal_sfeerh, inprod, s)

        ' Consecutive entries differ by one shell, so each pair is one sphere crossing; a single
        ' entry gives none.
        For i As Integer = 0 To UBound(sfeer_index) - 1

            Dim straal_sfeer_laag As Integer = Math.Min(sfeer_index(i), sfeer_index(i + 1))
            Dim straal_sfeer As Double = (straal_sfeer_laag + 1) / N_Sfeer * StraalSfeerMax
            ' Cosine of the angle between path and radius at the sphere, positive outward,
            ' negative inward.
            Dim cos_d_theta As Double = Math.Sign(sfeer_index(i + 1) - sfeer_index(i)) _
                * Math.Sqrt(1 - rh * rh / (straal_sfeer * straal_sfeer))

            Dim ksi As Integer
            ' cos = 1 lands exactly on bin N_ksi; near-1 values are forced there, which is why the
            ' last array dimension runs 0..N_ksi.
            If Math.Abs(1 - cos_d_theta) < 0.00000001 Then
                ksi = N_ksi
            Else
                ksi = Math.Floor((cos_d_theta + 1) / 2 * N_ksi)
            End If
            ' All collision counts above N_bots_max share the last slot.
            f_trans_NRksi(Math.Min(aantalBotsingen, N_bots_max), straal_sfeer_laag, ksi) += 1

            ' f_wand counts only the first crossing of each sphere while crossed stays set.
            If crossed(straal_sfeer_laag) = False Then
                f_wand_NRksi(Math.Min(aantalBotsingen, N_bots_max), straal_sfeer_laag, ksi) += 1
                crossed(straal_sfeer_laag) = True

            End If

        Next

    End Sub

    '-------------------------------------------------------------------
    Function geefschillen(i0 As Integer, i1 As Integer, ih As Integer, _
                          d As Double, s As Double) As Integer()
        '-------------------------------------------------------------------
        'lijst van hokjesnummers die op de weg van het deeltje liggen
        ' for d >= 0, geef lijst van alle hokjes tussen i0 en i1, altijd met relatieve nummering gerelateerd aan start in hokje i0.


        If d >= 0 Then
            Dim N As Integer = i1 - i0
            Dim result(N) As Integer
            For i As Integer = 0 To N
                result(i) = i0 + i
            Next

            Return result

        Else ' deeltje gaat naar twee zijden

            ' The step ends before the closest approach to the source, so shells only decrease.
            If s <= -d Then ' deeltje bereikt enkel sfeer "rechts"; s is een negatief getal, -d is positief

                Dim N As Integer = i0 - i1

                Dim result(N) As Integer
                For i As Integer = 0 To N
                    result(i) = i0 - i
                Next

                Return result

            Else  ' deeltje gaat doorheen "ih", sfeer "links" (andere zijde)

                ' Path dips to shell ih and climbs back out; e.g. i0=5, ih=2, i1=4 gives
                ' 5,4,3,2,3,4, so N+1 = 6 entries.
                Dim N As Integer = i0 + i1 - 2 * ih

                Dim result(N) As Integer
                For j As Integer = 0 To i0 - ih
                    result(j) = i0 - j
                Next
                For j As Integer = 1 To i1 - ih
                    result(i0 - ih + j) = ih + j
                Next

                Return result

            End If

        End If

    End Function

    '-------------------------------------------------------------------------
    Sub wegschrijvenHoekData()
        '-------------------------------------------------------------------------
        Dim delim As String = vbTab
        Dim map As String = IO.Path.Combine(SIMTRAcalculation.outputpad, "angleData")
        If My.Computer.FileSystem.DirectoryExists(map) = False Then
            My.Computer.FileSystem.CreateDirectory(map)
        End If
        Dim fnaam As String = IO.Path.Combine(map, "f_wall_NRksi.txt")
        wegschrijvenArray(f_wand_NRksi, fnaam, delim, False)
        fnaam = IO.Path.Combine(map, "f_trans_NRksi.txt")
        wegschrijvenArray(f_trans_NRksi, fnaam, delim, False)
    End Sub
End Module
End Namespace
