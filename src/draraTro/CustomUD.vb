''' <summary>
''' Up-down list of bar sizes used by the designers (BarraUD, DiametroEstriboUD, Rs1Zap_DUP, …).
''' The code fills Items with the bar names of Settings.DG and reads SelectedIndex, which is the
''' bar's row in Settings.DG; the designers set Minimum, Maximum and Value as on a numeric
''' up-down, and Value is the selected row.
''' </summary>
Public Class CustomUD
    Inherits DomainUpDown

    Public Property Minimum As Decimal
    Public Property Maximum As Decimal = 100

    Public Property Value As Decimal
        Get
            Return Math.Max(SelectedIndex, 0)
        End Get
        Set(value As Decimal)
            If value >= 0 And value < Items.Count Then SelectedIndex = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Items as the callers use them (Add, Clear, Count). Mono's DomainUpDown keeps SelectedIndex
    ''' through Items.Clear and moves it up on each later Add, past the end of the list, so the
    ''' next SelectedIndex throws; Clear drops the selection first.
    ''' </summary>
    Public Shadows ReadOnly Property Items As ListaUD
        Get
            Return New ListaUD(Me)
        End Get
    End Property

    Public Class ListaUD
        Private ReadOnly UD As CustomUD
        Private ReadOnly Base As DomainUpDownItemCollection

        Friend Sub New(Lista As CustomUD)
            UD = Lista
            Base = DirectCast(Lista, DomainUpDown).Items
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Base.Count
            End Get
        End Property

        Public Function Add(Item As Object) As Integer
            Return Base.Add(Item)
        End Function

        Public Sub Clear()
            If UD.SelectedIndex >= 0 Then UD.SelectedIndex = -1
            Base.Clear()
        End Sub
    End Class
End Class
