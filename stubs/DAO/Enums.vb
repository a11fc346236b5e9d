' Stand-in for the Microsoft DAO 3.6 enumerations that the program names (values as in DAO).
Namespace Global.DAO

    Public Enum RecordsetTypeEnum
        dbOpenDynaset = 2
        dbOpenSnapshot = 4
    End Enum

    Public Enum DataTypeEnum
        dbByte = 2
        dbInteger = 3
        dbSingle = 6
        dbText = 10
    End Enum

    Public Enum UpdateTypeEnum
        dbUpdateRegular = 1
    End Enum

End Namespace
