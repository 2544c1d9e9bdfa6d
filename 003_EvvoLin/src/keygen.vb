Imports System.ComponentModel

Public Class keygen
    Inherits System.ComponentModel.Component

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub


    ''' <summary>
    ''' The key is four groups of up to five hex digits joined by "-"; the same name and multipliers
    ''' always give the same key. An empty name makes Asc throw.
    ''' </summary>
    Public Shared Function KeyGen(ByVal username As String, ByVal var1 As Integer, ByVal var2 As Integer, ByVal var3 As Integer, ByVal var4 As Integer) As String
        'VarX are predefined values to be used as multipliers

        Dim Registration As String
        Dim nameLength = Len(username)
        Dim part1, part2, part3, part4
        ' Asc reads only the first character, so A1 and A3 are both the first character's code, A2
        ' the last's and A4 one near the middle.
        Dim A1 = Asc(Mid(username, 1, nameLength))
        Dim A2 = Asc(Right(username, 1))

        Dim A3 = Asc(Left(username, nameLength + 4.5))
        Dim A4 = Asc(Mid(username, nameLength / 2, A1))

        ' Right keeps the last five hex digits and Left the first five; shorter hex strings are
        ' used whole.
        part1 = Right(Hex(((A1 * A2) + ((nameLength + A4) * var1) * nameLength)), 5)
        part2 = Left(Hex(((A2 * A4) + ((A1 * nameLength) * var2) * nameLength)), 5)

        part3 = Right(Hex((((nameLength * A3) + (A2 + A4)) + (var3 * nameLength))), 5)
        part4 = Left(Hex(((A2 * A4) + ((A3 * A1) * var4) * nameLength)), 5)

        Registration = part1 + "-" + part2 + "-" + part3 + "-" + part4
        Return Registration
    End Function


    Shared Function VerifyRegistration() As Boolean
        Dim blnreturn As Boolean = False
        Try
            ' A missing name or key is replaced by "demo" and checked like any other pair; any
            ' exception is logged and the result stays False.
            Dim usr As String = BusinessRules.RegistryRead("", "username")

            Dim key As String = BusinessRules.RegistryRead("", "key")

            If usr = "" Or key = "" Then
                usr = "demo"
                key = "demo"
                blnreturn = False
            End If

            ' Hex produces upper-case digits and the comparison is exact, so a lower-case key
            ' fails.
            If key = KeyGen(usr, 100, 358, 68, 163) Then
                blnreturn = True
            Else
                blnreturn = False
            End If
        Catch ex As Exception
            ErrorLog.LogString(ex.ToString)
        End Try
        Return blnreturn
    End Function

End Class
