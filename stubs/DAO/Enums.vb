' Stand-in for the enums of Microsoft DAO (the DAO type library), with the values DAO gives them.
' Only the enums and members the program names are here.
Namespace DAO

    Public Enum RecordsetTypeEnum
        dbOpenTable = 1
        dbOpenDynaset = 2
        dbOpenSnapshot = 4
        dbOpenForwardOnly = 8
    End Enum

    Public Enum RecordsetOptionEnum
        dbFailOnError = 128
        dbSeeChanges = 512
    End Enum

    Public Enum DataTypeEnum
        dbBoolean = 1
        dbByte = 2
        dbInteger = 3
        dbLong = 4
        dbCurrency = 5
        dbSingle = 6
        dbDouble = 7
        dbDate = 8
        dbBinary = 9
        dbText = 10
        dbLongBinary = 11
        dbMemo = 12
        dbGUID = 15
        dbBigInt = 16
        dbDecimal = 20
    End Enum

    Public Enum DatabaseTypeEnum
        dbVersion30 = 32
    End Enum

    Public Enum IdleEnum
        dbFreeLocks = 1
        dbRefreshCache = 8
    End Enum

    Public Enum UpdateTypeEnum
        dbUpdateRegular = 1
    End Enum

    ''' <summary>
    ''' The type library has no dbUpdateRegular here; the program passes it to Update as its
    ''' UpdateType, so it carries the value of UpdateTypeEnum.dbUpdateRegular.
    ''' </summary>
    Public Enum UpdateCriteriaEnum
        dbUpdateRegular = 1
    End Enum

End Namespace
