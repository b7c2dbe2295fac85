' Stand-in for the enumerations of the maker's base library (NORNERIO.Standard.BaseClasses.Enums),
' which cannot be had here. It holds only the members that the table library names.
Namespace Enums

    ''' <summary>
    ''' Datenbanksysteme. Members that name one system share one value.
    ''' </summary>
    Public Enum eDBMS
        Null = 0
        Access = 1
        MsAccess = Access
        SQLServer = 2
        MSSQL = SQLServer
        SQLServer_2000 = 3
        Oracle = 4
        MySQL = 5
        SQLite = 6
        PostgreSQL = 7
        PostgreSQL13 = 8
        Firebird3 = 9
        Firebird4 = 10
        ODBC = 11
        GeneralUse = 12
        AllExceptExtern = 13
    End Enum

    ''' <summary>
    ''' Bundesländer und Deutschland als Ganzes.
    ''' </summary>
    Public Enum eBundeslaender
        BW = 1
        BY = 2
        BER = 3
        BB = 4
        HB = 5
        D = 6
        HH = 7
        HE = 8
        MV = 9
        NI = 10
        NW = 11
        RP = 12
        SL = 13
        SA = 14
        ST = 15
        SH = 16
        TH = 17
    End Enum

End Namespace
