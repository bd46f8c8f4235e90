' Copies stones from a 1/-1 grid into NewGg as -99/-100, and every other NewGg cell keeps the
' value it already held.
Namespace OBRONO
Module JB
    Public Sub 换算成控件用_黑白子(ByVal Lsg(,) As Integer, ByRef NewGg(,) As Integer)
        For I = 1 To 19
            For J = 1 To 19
                If Lsg(I, J) = 1 Then NewGg(I, J) = -99
                If Lsg(I, J) = -1 Then NewGg(I, J) = -100
            Next J
        Next I
    End Sub
End Module
End Namespace
