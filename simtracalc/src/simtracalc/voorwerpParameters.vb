' Describes one object built from several surfaces, placed by an origin and Euler angles, with an
' optional maximum and its own parameters. copy makes a deep copy by passing each surface to
' oppervlakparameters.copy, and naarstring writes a header line followed by each surface's text
' block.
Namespace simtracalc
Public Structure voorwerpParameters
    Public naam As String
    Public x, y, z As Double 'coordinates of the origin of the shape
    Public phi, theta, psi As Double 'Euler angles
    Public vlakkenPar() As oppervlakparameters 'parameters of the surfaces
    Public heeftMaxaf As Boolean
    Public MaxAf As Double
    Public param() As Double 'parameter that are associated to the voorwerp parameter as a whole
    Public Shared Function copy(a As voorwerpParameters) As voorwerpParameters
        copy = New voorwerpParameters
        copy.naam = a.naam
        copy.x = a.x : copy.y = a.y : copy.z = a.z
        copy.phi = a.phi : copy.theta = a.theta : copy.psi = a.psi
        ' Arrays that are Nothing stay Nothing; otherwise a same-size array is filled, so edits to
        ' the copy leave the source unchanged.
        If a.vlakkenPar IsNot Nothing Then
            ReDim copy.vlakkenPar(UBound(a.vlakkenPar))
            For i As Integer = 0 To UBound(a.vlakkenPar)
                copy.vlakkenPar(i) = oppervlakparameters.copy(a.vlakkenPar(i))
            Next
        End If
        copy.heeftMaxaf = a.heeftMaxaf : copy.MaxAf = a.MaxAf
        If a.param IsNot Nothing Then
            ReDim copy.param(UBound(a.param))
            For i As Integer = 0 To UBound(a.param)
                copy.param(i) = a.param(i)
            Next
        End If
    End Function

    Public Shared Function naarstring(ByVal vP As voorwerpParameters, ByVal d As String) As String
        naarstring = String.Empty
        ' The header is "1", d and MaxAf when heeftMaxaf is set, else just "0"; name, position,
        ' angles and param are not written.
        If vP.heeftMaxaf Then
            naarstring &= "1" & d & vP.MaxAf & vbNewLine
        Else
            naarstring &= "0" & vbNewLine
        End If
        For i As Integer = 0 To UBound(vP.vlakkenPar)
            Dim vlak As oppervlakparameters = vP.vlakkenPar(i)
            naarstring &= oppervlakparameters.naarstring(vlak, d)
        Next
    End Function
End Structure
End Namespace
