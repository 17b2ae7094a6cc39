' Defines serializable report rows: a ledger line with a date, concept and two amounts, a yearly
' statistic with one amount per month, and a balance summary of totals. Each Total property is
' worked out in its getter from the other fields rather than stored.
Imports System.Runtime.Serialization

#Region "Informes"

<DataContract()>
Public Class InformeLlibreIVA
    <DataMember()>
    Public Property Data As Date
    <DataMember()>
    Public Property Concepte As String
    <DataMember()>
    Public Property Suportat As Double
    <DataMember()>
    Public Property Repercutit As Double
    <DataMember()>
    Public Property Total As Double
        Get
            Dim ret As Double
            Try
                ' Total is Repercutit minus Suportat, so it goes negative when Suportat is larger;
                ' e.g. 210 and 84 give 126, while 50 and 80 give -30.
                ret = Me.Repercutit - Me.Suportat
            Catch ex As Exception
                ret = 0
            End Try
            Return ret

        End Get
        ' computed: the private setter is there only because the data contract serializer needs one
        Private Set(value As Double)
        End Set
    End Property

End Class

<DataContract()>
Public Class InformeEstadistFact
    ''' <summary>
    ''' Every field starts at 0, so months never set add nothing to Total.
    ''' </summary>
    <DataMember()>
    Public Property Any As Int32 = 0
    <DataMember()>
    Public Property Mes1 As Double = 0
    <DataMember()>
    Public Property Mes2 As Double = 0
    <DataMember()>
    Public Property Mes3 As Double = 0
    <DataMember()>
    Public Property Mes4 As Double = 0
    <DataMember()>
    Public Property Mes5 As Double = 0
    <DataMember()>
    Public Property Mes6 As Double = 0
    <DataMember()>
    Public Property Mes7 As Double = 0
    <DataMember()>
    Public Property Mes8 As Double = 0
    <DataMember()>
    Public Property Mes9 As Double = 0
    <DataMember()>
    Public Property Mes10 As Double = 0
    <DataMember()>
    Public Property Mes11 As Double = 0
    <DataMember()>
    Public Property Mes12 As Double = 0
    <DataMember()>
    Public Property Total As Double
        Get
            ' Sums the twelve month fields on each read; e.g. 100 in Mes1 and 50 in Mes12, the
            ' rest 0, give 150.
            Return Me.Mes1 + Me.Mes2 + Me.Mes3 + Me.Mes4 + Me.Mes5 + Me.Mes6 + Me.Mes7 + Me.Mes8 + Me.Mes9 + Me.Mes10 + Me.Mes11 + Me.Mes12
        End Get

        Private Set(value As Double)
        End Set
    End Property
End Class

<DataContract()>
Public Class InformeBalanc
    <DataMember()>
    Public Property TotalFacturat As Double
    <DataMember()>
    Public Property TotalCobraments As Double
    <DataMember()>
    Public Property TotalPteCobrament As Double
    <DataMember()>
    Public Property TotalFacturesPro As Double
    <DataMember()>
    Public Property TotalPagos As Double
    <DataMember()>
    Public Property TotalPtePago As Double
    <DataMember()>
    Public Property HasData As Boolean
End Class

#End Region
