' Holds the settings of one surface: a type, three 3-component vectors, a variable-length
' parameter array and flags for saving deposition and per-particle data. The constructor and copy
' duplicate every array element by element, so copies never share arrays with their source, and
' naarstring turns one surface into a block of text lines joined by a caller-chosen delimiter.
Namespace simtracalc
'noodzakelijke eigenschappen van oppervlak
'soortvlak: koker   : x1n1+x1n2+...+x1nm=z1
Public Structure oppervlakparameters
    Public soortvlak As vlaktype 'typemarker
    Public name As String
    Public r1() As Double
    Public r2() As Double
    Public r3() As Double
    Public param() As Double
    Public opslaanDepositie As Boolean
    Public N1, N2 As Integer ' number of rings (tussen -> (N-1), number of patches if ring (N2-N1) * N1
    Public saveIndividualParticleData As Boolean
    Public Sub New(soortvlak As vlaktype, r1() As Double, r2() As Double, r3() As Double, param() As Double, opslaanDepositie As Boolean, N1 As Integer, N2 As Integer, saveIndividual As Boolean)

        Me.soortvlak = soortvlak
        ' Only the first three elements of each vector are taken, so r1, r2 and r3 need at least
        ' three and longer arrays are cut to three.
        Me.r1 = {r1(0), r1(1), r1(2)}
        Me.r2 = {r2(0), r2(1), r2(2)}
        Me.r3 = {r3(0), r3(1), r3(2)}
        ' The array is resized to the caller's upper bound and filled value by value, so later
        ' edits to the caller's array do not reach this structure.
        ReDim Me.param(UBound(param))
        For i As Integer = 0 To UBound(param)
            Me.param(i) = param(i)
        Next
        Me.opslaanDepositie = opslaanDepositie
        Me.N1 = N1
        Me.N2 = N2
        Me.saveIndividualParticleData = saveIndividual
    End Sub

    Public Shared Function copy(a As oppervlakparameters) As oppervlakparameters
        copy = New oppervlakparameters
        copy.soortvlak = a.soortvlak
        ' Arrays that are Nothing, as in a default structure, stay Nothing in the copy.
        If a.r1 IsNot Nothing Then
            copy.r1 = {a.r1(0), a.r1(1), a.r1(2)}
        End If
        If a.r2 IsNot Nothing Then
            copy.r2 = {a.r2(0), a.r2(1), a.r2(2)}
        End If
        If a.r3 IsNot Nothing Then
            copy.r3 = {a.r3(0), a.r3(1), a.r3(2)}
        End If
        If a.param IsNot Nothing Then
            ReDim copy.param(UBound(a.param))
            For j As Integer = 0 To UBound(a.param)
                copy.param(j) = a.param(j)
            Next
        End If
        copy.opslaanDepositie = a.opslaanDepositie
        copy.N1 = a.N1
        copy.N2 = a.N2
        copy.saveIndividualParticleData = a.saveIndividualParticleData
    End Function

    Public Shared Function naarstring(ByVal op As oppervlakparameters, ByVal d As String) As String
        ' Lines written: the type followed by d, then r1, r2 and r3 with d between components,
        ' then all param values on one line.
        naarstring = String.Empty
        'soortvlak
        naarstring &= op.soortvlak.ToString() & d
        naarstring &= vbNewLine
        'r1
        naarstring &= op.r1(0) & d & op.r1(1) & d & op.r1(2) & vbNewLine
        'r2
        naarstring &= op.r2(0) & d & op.r2(1) & d & op.r2(2) & vbNewLine
        'r3
        naarstring &= op.r3(0) & d & op.r3(1) & d & op.r3(2) & vbNewLine
        'param
        For i As Integer = 0 To UBound(op.param) - 1
            naarstring &= op.param(i) & d
        Next
        ' The last value is written outside the loop so the line ends with a newline, not a
        ' delimiter.
        naarstring &= op.param(UBound(op.param)) & vbNewLine
        'optie depositie
        If op.opslaanDepositie And Not op.saveIndividualParticleData Then
            naarstring &= 1 & d & op.N1 & d & op.N2 & vbNewLine
        ElseIf Not op.opslaanDepositie And op.saveIndividualParticleData Then
            naarstring &= 2 & vbNewLine
        ElseIf op.opslaanDepositie And op.saveIndividualParticleData Then
            naarstring &= 3 & d & op.N1 & d & op.N2 & vbNewLine

        Else
            naarstring &= 0 & vbNewLine
        End If
    End Function
End Structure
End Namespace
